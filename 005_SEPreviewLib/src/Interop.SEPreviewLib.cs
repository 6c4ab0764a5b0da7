/*
 * Declares managed views of an ActiveX preview control so that .NET code can create the control
 * and drive it through COM dispatch. SEPreviewClass is the class a caller creates, and the runtime
 * forwards each of its extern members to the COM object by dispatch ID. _DSEPreview lists the same
 * members with the same IDs. SEPreview joins _DSEPreview with the event interface, and its CoClass
 * attribute makes `new SEPreview()` produce an SEPreviewClass. None of the event-side types
 * declares an event, so a caller can set properties and call methods but receives no callbacks
 * through them.
 */
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

#pragma warning disable 1591

namespace SEPreviewLib
{
    /// <summary>
    /// Because of ComImport, constructing this class asks COM to create the object registered under
    /// this GUID. ClassInterface None means no extra class interface is generated, so members are
    /// reached only through the listed interfaces. The source-interface string is a list of
    /// interface names ended by two null characters, and here it names only the event interface.
    /// </summary>
    [ComImport]
    [Guid("7F0AA8A5-3928-4B4B-AE60-4E3C1E331103")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("SEPreviewLib._DSEPreviewEvents\0\0")]
    public class SEPreviewClass : _DSEPreview, SEPreview, _DSEPreviewEvents_Event
    {
        /// <summary>
        /// Has no managed body; the runtime routes the call to dispatch ID 5 on the COM object.
        /// This ID must match the one in _DSEPreview, or calls through the class and through the
        /// interface would reach different members.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void Fit();

        /// <summary>
        /// Both colours are OLE_COLOR values carried as unsigned 32-bit integers, passed through in
        /// the order given.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        public virtual extern void SetGradientBackground([In][ComAliasName("stdole.OLE_COLOR")] uint ColorOne, [In][ComAliasName("stdole.OLE_COLOR")] uint ColorTwo);

        /// <summary>
        /// Each accessor repeats the property's dispatch ID, so get and set reach the same member
        /// on the object.
        /// </summary>
        [DispId(1)]
        public virtual extern string Filename { [DispId(1)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(1)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(2)]
        public virtual extern uint BackgroundColor { [DispId(2)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(2)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        /// <summary>
        /// -501 is the standard dispatch ID for the stock background colour property. It is a
        /// separate member from BackgroundColor at ID 2, even though both hold a colour.
        /// </summary>
        [DispId(-501)]
        public virtual extern uint BackColor { [DispId(-501)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(-501)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(3)]
        public virtual extern string PartFile { [DispId(3)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(3)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(4)]
        public virtual extern string DraftFile { [DispId(4)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(4)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(6)]
        public virtual extern string DisplayMode { [DispId(6)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(6)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(7)]
        public virtual extern string ViewType { [DispId(7)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(7)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Typed as a signed integer, unlike the string-typed DisplayMode and ViewType.
        /// </summary>
        [DispId(8)]
        public virtual extern int ViewPerspective { [DispId(8)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(8)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }
    }
    /// <summary>
    /// Hidden from type library browsers. It implements the empty event interface, so it has no
    /// handler to forward.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DSEPreviewEvents_SinkHelper : _DSEPreviewEvents
    {
        /// <summary>
        /// Starts at zero and is public, so code outside this class can store a value in it.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// Internal, so only code in this assembly can create a sink.
        /// </summary>
        internal _DSEPreviewEvents_SinkHelper()
        {
            m_dwCookie = 0;
        }
    }
    /// <summary>
    /// Dispatch-only interface: calls go through IDispatch by ID, so the DispId values, not the
    /// order of the members, decide which member of the object is reached.
    /// </summary>
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [Guid("5D316545-5FF6-4FA9-9C76-5C96793C256A")]
    public interface _DSEPreview
    {
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void Fit();

        /// <summary>
        /// Uses the same dispatch ID 9 as the matching method in SEPreviewClass.
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void SetGradientBackground([In][ComAliasName("stdole.OLE_COLOR")] uint ColorOne, [In][ComAliasName("stdole.OLE_COLOR")] uint ColorTwo);

        [DispId(1)]
        string Filename { [DispId(1)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(1)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(2)]
        uint BackgroundColor { [DispId(2)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(2)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        /// <summary>
        /// Carries the same stock ID -501 as the class's BackColor, so both reach the same member
        /// on the object.
        /// </summary>
        [DispId(-501)]
        uint BackColor { [DispId(-501)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(-501)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(3)]
        string PartFile { [DispId(3)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(3)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(4)]
        string DraftFile { [DispId(4)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(4)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(6)]
        string DisplayMode { [DispId(6)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(6)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(7)]
        string ViewType { [DispId(7)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(7)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

        [DispId(8)]
        int ViewPerspective { [DispId(8)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [DispId(8)] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }
    }

    /// <summary>
    /// The control's coclass interface: the dispatch members and its events.
    /// </summary>
    [ComImport]
    [Guid("5D316545-5FF6-4FA9-9C76-5C96793C256A")]
    [CoClass(typeof(SEPreviewClass))]
    public interface SEPreview : _DSEPreview, _DSEPreviewEvents_Event
    {
    }

    /// <summary>
    /// The control's event interface; no event is declared here.
    /// </summary>
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    [Guid("A3A6E4D0-6B1F-4E8A-9B55-2D6C1F0E7B21")]
    public interface _DSEPreviewEvents
    {
    }

    /// <summary>
    /// Not visible to COM. It declares no events, so SEPreviewClass and SEPreview gain no members
    /// by implementing it.
    /// </summary>
    [ComVisible(false)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _DSEPreviewEvents_Event
    {
    }
}
