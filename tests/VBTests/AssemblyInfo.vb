' The Solid Edge stand-in keeps one session per process, and the parts keep state in the registry, so tests run one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>
