// Stand-in for the Solid Edge host (a CAD system, not rebuilt here): the application, its one
// shared session, environments and command bars. Plain objects keeping real state; the parts
// reach them through ComProxy as they would reach Solid Edge over COM.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.Remoting.Proxies;

namespace SolidEdge.StandIn
{
    /// <summary>Makes "new Application()" (and so CreateObject) hand out the running session's proxy.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class ComObjectAttribute : ProxyAttribute
    {
        public override MarshalByRefObject CreateInstance(Type serverType) =>
            (MarshalByRefObject)ComProxy.Wrap(Session.Current);
    }

    /// <summary>What CreateObject("SolidEdge.Application") makes: a view of the one shared session.</summary>
    [ComObject, ProgId("SolidEdge.Application")]
    public class Application : ContextBoundObject { }

    /// <summary>The running Solid Edge: one per process, shared by every Application.</summary>
    public static class Session
    {
        public static ApplicationObject Current { get; private set; } = new ApplicationObject();

        /// <summary>Starts a fresh session (a new Solid Edge run).</summary>
        public static ApplicationObject Restart() => Current = new ApplicationObject();
    }

    public class ApplicationObject : SeObject
    {
        public ApplicationObject() { }
        public Environments Environments { get; } = new Environments();
        public Documents Documents { get; } = new Documents();
        public object ActiveDocument => Documents.Active;
        public string Version { get; set; } = "110.00.00.000";
        public string StatusBar { get; set; } = "";
        public bool EnableStereo { get; set; }
        /// <summary>The last command started with StartCommand.</summary>
        public int LastCommand { get; private set; }
        public void StartCommand(object CommandID) => LastCommand = Convert.ToInt32(CommandID);
        public void DoIdle() { }
        /// <summary>The command a program created last (the one whose mouse the user clicks).</summary>
        public Command RunningCommand { get; private set; }
        public Command CreateCommand(object CmdFlags) => RunningCommand = new Command();
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; } = true;
        public bool Quitted { get; private set; }
        public void Quit() { Quitted = true; }
    }

    /// <summary>The open documents; the last one opened is the active one.</summary>
    public class Documents : SeCollection
    {
        internal object Active => items.LastOrDefault();

        /// <summary>Opens a document in the session (as the user opening a file) and activates it.</summary>
        public object Add(SeObject document)
        {
            items.Remove(document);
            items.Add(document);
            return document;
        }
    }

    public class Environments : SeObject, IEnumerable
    {
        readonly List<Environment> items = new[] { "Part", "DMPart", "SheetMetal", "DMSheetMetal", "Assembly", "Detail", "Weldment" }
            .Select(n => new Environment(n)).ToList();
        public int Count => items.Count;
        public Environment Item(object index) => index is string name
            ? items.FirstOrDefault(e => e.Name == name) ?? throw new COMException("No environment " + name)
            : items[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class Environment : SeObject
    {
        public Environment(string name) { Name = name; CommandBars = new CommandBars(); }
        public string Name { get; }
        public CommandBars CommandBars { get; }
    }

    public class CommandBars : SeObject, IEnumerable
    {
        internal readonly List<CommandBar> items = new List<CommandBar>();
        public int Count => items.Count;
        public CommandBar Item(object index) => index is string name
            ? items.FirstOrDefault(b => b.Name == name)
            : items[Convert.ToInt32(index) - 1];
        public CommandBar Add(object Name, object Position, object MenuBar, object Temporary)
        {
            var bar = new CommandBar(this, Name as string ?? "", Position is int p ? p : 0);
            items.Add(bar);
            return bar;
        }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class CommandBar : SeObject
    {
        readonly CommandBars owner;
        internal CommandBar(CommandBars owner, string name, int position) { this.owner = owner; Name = name; Position = position; }
        public string Name { get; }
        public int Position { get; }
        public bool Visible { get; set; }
        public CommandBarControls Controls { get; } = new CommandBarControls();
        public void Delete() => owner.items.Remove(this);
    }

    public class CommandBarControls : SeObject, IEnumerable
    {
        readonly List<CommandBarControl> items = new List<CommandBarControl>();
        public int Count => items.Count;
        public CommandBarControl Item(object index) => index is string caption
            ? items.FirstOrDefault(c => c.Caption == caption)
            : items[Convert.ToInt32(index) - 1];
        public CommandBarControl Add(object Type, object Id, object Before, object Temporary)
        {
            var control = new CommandBarControl { ControlType = Type is int t ? t : 1 };
            items.Add(control);
            return control;
        }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class CommandBarControl : SeObject
    {
        public int ControlType { get; set; }
        public string Caption { get; set; } = "";
        public string DescriptionText { get; set; } = "";
        public int FaceId { get; set; }
        public string OnAction { get; set; } = "";
        public string ShortcutText { get; set; } = "";
        public string TooltipText { get; set; } = "";
        public int Style { get; set; }
    }
}
