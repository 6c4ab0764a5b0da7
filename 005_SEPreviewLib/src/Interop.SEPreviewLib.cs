using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#pragma warning disable 1591

namespace SEPreviewLib
{
    /// <summary>
    /// The event source list is a null-separated string ending in a double null.
    /// </summary>
    [ComImport]
    [Guid("7F0AA8A5-3928-4B4B-AE60-4E3C1E331103")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("SEPreviewLib._DSEPreviewEvents\0\0")]
    public class SEPreviewClass : _DSEPreview, SEPreview, _DSEPreviewEvents_Event
    {
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Fit();

        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void SetGradientBackground([In][ComAliasName("stdole.OLE_COLOR")] uint ColorOne, [In][ComAliasName("stdole.OLE_COLOR")] uint ColorTwo);
    }
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DSEPreviewEvents_SinkHelper : _DSEPreviewEvents
    {
        /// <summary>
        /// Starts at zero until a connection cookie is stored.
        /// </summary>
        public int m_dwCookie;

        internal _DSEPreviewEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("5D316545-5FF6-4FA9-9C76-5C96793C256A")]
    public interface _DSEPreview
    {
        /// <summary>
        /// Calls dispatch through IDispatch by DispId, so these numbers must match those on
        /// SEPreviewClass.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Fit();

        /// <summary>
        /// Colors are OLE_COLOR values laid out as 0x00BBGGRR, so pure red is 0x000000FF and pure
        /// blue is 0x00FF0000.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void SetGradientBackground([In][ComAliasName("stdole.OLE_COLOR")] uint ColorOne, [In][ComAliasName("stdole.OLE_COLOR")] uint ColorTwo);
    }
}
