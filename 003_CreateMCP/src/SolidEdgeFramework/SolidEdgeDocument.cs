namespace SolidEdgeFramework
{
    /// <summary>
    /// What every Solid Edge document has: its type, bound by name through IDispatch.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.GuidAttribute("6B1E0C21-2A4D-4E7B-9C61-5F3D8A2B0021")]
    public interface SolidEdgeDocument
    {
        DocumentTypeConstants Type { get; }
    }
}
