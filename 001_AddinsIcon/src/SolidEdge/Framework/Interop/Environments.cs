/*
 * Declares dispatch-based COM interface views so managed code can go from the environment
 * collection to one environment by index, read its name, reach its command bars, and then add or
 * fetch a command bar, plus a button style enum. Warning 1591 (missing XML documentation) is
 * turned off for these public declarations and turned back on after them.
 */
#pragma warning disable 1591

namespace SolidEdge.Framework.Interop
{
    using System;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// Calls go through IDispatch by DispId, so the DispId values, not member order, must match the
    /// COM type; TypeIdentifier lets the runtime treat this as the same type as any interface with
    /// this GUID.
    /// </summary>
    [ComImport()]
    [Guid("024091D0-2BDB-11CE-8E45-08003601BBD5")]
    [CompilerGenerated()]
    [TypeIdentifier()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Environment
    {
        [DispId(5)]
        string Name
        {
            [MethodImpl(MethodImplOptions.PreserveSig)]
            [DispId(5)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }
        
        [DispId(8)]
        SolidEdge.Framework.Interop.CommandBars CommandBars
        {
            [MethodImpl(MethodImplOptions.PreserveSig)]
            [DispId(8)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }
    
    /// <summary>
    /// DispId 0 with DefaultMember("Item") makes Item the default member, and IEnumerable lets
    /// callers loop over environments with foreach.
    /// </summary>
    [ComImport()]
    [Guid("A6713AE0-2BDA-11CE-8E45-08003601BBD5")]
    [CompilerGenerated()]
    [DefaultMember("Item")]
    [TypeIdentifier()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Environments : System.Collections.IEnumerable
    {
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SolidEdge.Framework.Interop.Environment Item([In()] [MarshalAs(UnmanagedType.Struct)] object Index);
    }
    
    [ComImport()]
    [Guid("1D3DA501-9BFF-11D1-BA96-080036230602")]
    [CompilerGenerated()]
    [DefaultMember("Item")]
    [TypeIdentifier()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CommandBars : System.Collections.IEnumerable
    {
        /// <summary>
        /// All four arguments are optional VARIANTs, so callers may leave out any of them.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [DispId(7)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SolidEdge.Framework.Interop.CommandBar Add([In] [MarshalAs(UnmanagedType.Struct)] [Optional()] object Name, [In] [MarshalAs(UnmanagedType.Struct)] [Optional()] object Position, [In] [MarshalAs(UnmanagedType.Struct)] [Optional()] object MenuBar, [In] [MarshalAs(UnmanagedType.Struct)] [Optional()] object Temporary);
        
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SolidEdge.Framework.Interop.CommandBar Item([In()] [MarshalAs(UnmanagedType.Struct)] object Index);
    }
    
    /// <summary>
    /// No member has the value 0, so default(SeButtonStyle) is not a named style.
    /// </summary>
    [TypeIdentifier("8a7efa3a-f000-11d1-bdfc-080036b4d502", "SolidEdge.Framework.Interop.SeButtonStyle")]
    [CompilerGenerated()]
    public enum SeButtonStyle
    {
        seButtonAutomatic = 1,
        seButtonCaption = 2,
        seButtonIcon = 3,
        seButtonIconAndCaption = 4,
        seButtonIconAndCaptionBelow = 5,
        seCheckButton = 6,
        seCheckButtonAndIcon = 7,
        seRadioButton = 8,
    }
}

#pragma warning restore 1591
