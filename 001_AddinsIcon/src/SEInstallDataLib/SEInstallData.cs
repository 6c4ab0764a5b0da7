using System.Runtime.InteropServices;

namespace SEInstallDataLib
{
    /// <summary>
    /// Solid Edge's install data (class id 42E042A6-18A0-11D5-BBB2-00C04F79BEA5), reached through
    /// IDispatch: only the member this tool reads.
    /// </summary>
    [ComImport, Guid("9A1D1A42-4BB0-4B1C-9E0E-6E2C3B7C0A01"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface SEInstallData
    {
        [DispId(1)]
        string GetInstalledPath();
    }
}
