namespace SolidEdgeDraft
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The package reaches this interface through IDispatch, so each member is called by its
    /// DispId; the ids must match the package's ids, and member order here does not matter.
    /// </summary>
    [ComImport, Guid("016B11FB-CDC0-11CE-A035-08003601E53B"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DraftDocument
    {
        [DispId(39)]
        SolidEdgeFramework.SelectSet SelectSet { [DispId(39), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// This DispId is a hexadecimal id in the package's dispatch table. Keep the attribute on
        /// both the property and its getter the same.
        /// </summary>
        [DispId(0x1066)]
        Sheet ActiveSheet { [DispId(0x1066), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        // Members without a DispId are bound by name (IDispatch::GetIDsOfNames).
        Sections Sections { [return: MarshalAs(UnmanagedType.Interface)] get; }
        Sheets Sheets { [return: MarshalAs(UnmanagedType.Interface)] get; }
        void Activate();
        void SaveAs([In, MarshalAs(UnmanagedType.BStr)] string NewName);
        void Close([In, Optional, MarshalAs(UnmanagedType.Struct)] object SaveChanges);
        void UpdatePropertyTextCacheAndDisplay();
    }

    /// <summary>The draft's sections: the working sheets and the background sheets.</summary>
    [ComImport, Guid("823E92A0-5EB1-11CE-956A-08003601DFE5"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Sections
    {
        Section WorkingSection { [return: MarshalAs(UnmanagedType.Interface)] get; }
        Section BackgroundSection { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [ComImport, Guid("2F364920-5EB1-11CE-956A-08003601DFE5"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Section
    {
        void Activate();
        void Deactivate();
    }

    /// <summary>All sheets of a draft, working and background, indexed from 1.</summary>
    [ComImport, Guid("9A318380-3398-11CE-956A-08003601DFE5"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), System.Reflection.DefaultMember("Item")]
    public interface Sheets : System.Collections.IEnumerable
    {
        int Count { get; }
        [return: MarshalAs(UnmanagedType.Interface)]
        Sheet Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    public enum SheetSectionTypeConstants
    {
        igWorkingSheetSectionType = 0,
        igBackgroundSheetSectionType = 1,
    }

    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("FFB20FA0-339B-11CE-956A-08003601DFE5")]
    public interface Sheet
    {
        [DispId(0x1003)]
        SolidEdgeFrameworkSupport.Arcs2d Arcs2d { [DispId(0x1003), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// This is typed as object and marshalled as a bare IDispatch, so callers must cast it to
        /// SolidEdgeFrameworkSupport.Groups before use.
        /// </summary>
        [DispId(0x801)]
        object Groups { [DispId(0x801), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        SheetSectionTypeConstants SectionType { get; }
    }
}
