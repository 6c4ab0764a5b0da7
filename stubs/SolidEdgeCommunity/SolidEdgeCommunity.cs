// Stand-in for the SolidEdgeCommunity library (not served here): only what 016 calls.
using System;
using System.Linq;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

namespace SolidEdgeCommunity
{
    /// <summary>The COM message filter that retries calls a busy Solid Edge rejects (the suite's own).</summary>
    public static class OleMessageFilter
    {
        public static void Register() => SELNETOR.Windows.MessageFilter.Register();
    }
}

namespace SolidEdgeCommunity.Extensions
{
    public static class ControlExtensions
    {
        /// <summary>Runs the action on the control's own thread, as COM events arrive on another.</summary>
        public static void Do<T>(this T control, Action<T> action) where T : Control
        {
            if (control.InvokeRequired) control.Invoke(action, control);
            else action(control);
        }
    }
}

namespace SolidEdgeCommunity.Runtime.InteropServices
{
    public static class ComObject
    {
        [ComImport, Guid("00020400-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
        interface IDispatch
        {
            int GetTypeInfoCount();
            ITypeInfo GetTypeInfo(int iTInfo, int lcid);
        }

        /// <summary>
        /// The COM interface an object reports through IDispatch ("Library.Interface"), as the
        /// loaded interop type of that name; the object's own type when it reports none.
        /// </summary>
        public static Type GetType(object o)
        {
            if (!(o is IDispatch dispatch) || dispatch.GetTypeInfoCount() == 0) return o.GetType();
            ITypeInfo info = dispatch.GetTypeInfo(0, 0);
            info.GetContainingTypeLib(out ITypeLib lib, out _);
            string name = Marshal.GetTypeLibName(lib) + "." + Marshal.GetTypeInfoName(info);
            return AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetType(name)).FirstOrDefault(t => t != null) ?? o.GetType();
        }
    }
}
