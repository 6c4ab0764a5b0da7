using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace SEInstallDataLib
{
    /// <summary>
    /// Solid Edge's install data, reached through IDispatch: only the member this tool reads.
    /// </summary>
    [ComImport, Guid("9A1D1A42-4BB0-4B1C-9E0E-6E2C3B7C0A01"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ISEInstallData
    {
        [DispId(2)]
        int GetMajorVersion();
    }

    /// <summary>
    /// The install data's COM class (created through COM, so only where Solid Edge is installed).
    /// </summary>
    [ComImport, Guid("42E042A6-18A0-11D5-BBB2-00C04F79BEA5"), ClassInterface(ClassInterfaceType.None)]
    public class SEInstallDataClass : ISEInstallData
    {
        [DispId(2)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern int GetMajorVersion();
    }
}
