/*
 * Declares, as IDispatch-based COM interfaces, the few Solid Edge automation members the icon
 * installer calls. These are the application's environment collection and Quit, a command bar's
 * controls and visibility, a control's text, face and action properties, and the control
 * collection's Count, Add and Item. Each interface is matched to the server object by its GUID and
 * marked TypeIdentifier, so the runtime can treat it as equivalent to the same interface from
 * another interop assembly. Calls go through the DispId on each member, so those numbers, not the
 * member names or their order, must match the server.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Reflection;

namespace SolidEdge.Framework.Interop
{
    /// <summary>
    /// Top-level automation object. Module1 obtains it with GetObject or CreateObject on the
    /// SolidEdge.Application ProgID and casts it to this interface.
    /// </summary>
    [ComImport, Guid("DED89DB0-45B6-11CE-B307-0800363A1E02"), TypeIdentifier, InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Application
    {
        /// <summary>
        /// Environment collection searched by name in getEdgeEnvironment, which counts any
        /// exception or null result as a failed attempt.
        /// </summary>
        [DispId(23)]
        Environments Environments { [return: MarshalAs(UnmanagedType.Interface)][DispId(23)][MethodImpl(MethodImplOptions.PreserveSig)]get; }

        /// <summary>
        /// Called only when this program started the Solid Edge instance itself.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig), DispId(40)]
        void Quit();
    }

    [ComImport, Guid("1D3DA502-9BFF-11D1-BA96-080036230602"), TypeIdentifier, InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CommandBar
    {
        /// <summary>
        /// Controls of the bar. Module1 searches them by caption before adding a new one.
        /// </summary>
        [DispId(3)]
        CommandBarControls Controls { [return: MarshalAs(UnmanagedType.Interface)][MethodImpl(MethodImplOptions.PreserveSig), DispId(3)]get; }
        /// <summary>
        /// Read and set to true by Module1 so the bar is shown once buttons are placed on it.
        /// </summary>
        [DispId(14)]
        bool Visible { [MethodImpl(MethodImplOptions.PreserveSig), DispId(14)]get; [MethodImpl(MethodImplOptions.PreserveSig), DispId(14)][param: In]set; }
    }

    /// <summary>
    /// A single command bar button. Module1 also sets its Style by late binding, since no Style
    /// member is declared here.
    /// </summary>
    [ComImport, TypeIdentifier, Guid("59DE959F-9CA6-11D1-BA97-080036230602"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CommandBarControl
    {
        /// <summary>
        /// Serves as the identity of a button: getControlByCaption matches it exactly, case
        /// included, to decide between adding and updating.
        /// </summary>
        [DispId(268500997)]
        string Caption {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268500997)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268500997)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(268500998)]
        string DescriptionText {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268500998)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268500998)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(268501000)]
        int FaceId {
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268501000)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268501000)]
            [param: In]
            set;
        }
        /// <summary>
        /// Holds the full path of the program the button runs. Module1 builds it from the startup
        /// folder, the Product folder and the item's run name.
        /// </summary>
        [DispId(268501007)]
        string OnAction {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268501007)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268501007)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(268501010)]
        string ShortcutText {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268501010)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268501010)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [DispId(268501012)]
        string TooltipText {
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268501012)]
            get;
            [MethodImpl(MethodImplOptions.PreserveSig), DispId(268501012)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }

    }

    /// <summary>
    /// The collection is 1-based. Item is called with indexes from 1 to Count, and the newest
    /// control added is read back at index Count.
    /// </summary>
    [ComImport, DefaultMember("Item"), TypeIdentifier, Guid("1D3DA503-9BFF-11D1-BA96-080036230602"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CommandBarControls : IEnumerable
    {
        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.PreserveSig), DispId(2)]get; }

        // == VBA ==
        // [Add(Type, Id, Before, Temporary)] As CommandBarControl
        // [Item(Index)] As CommandBarControl
        [MethodImpl(MethodImplOptions.PreserveSig), DispId(4)]
        [return: MarshalAs(UnmanagedType.Interface)]
        CommandBarControl Add([In, Optional, MarshalAs(UnmanagedType.Struct)] object Type, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Id, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Before, [In, Optional, MarshalAs(UnmanagedType.Struct)] object Temporary);
        /// <summary>
        /// Index is marshalled as a variant, so the integer positions Module1 passes are accepted
        /// as objects.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.PreserveSig), DispId(0)]
        CommandBarControl Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }
}
