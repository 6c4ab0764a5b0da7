/*
 * Declares the draft side of a COM automation model as interfaces that are reached only through
 * IDispatch. A document leads to its sheets, either directly through Sheets or through its two
 * Sections. A sheet leads to its drawing views and 2D geometry collections, and a drawing view
 * leads to its model link, coordinate systems and view curves. Collections share one shape: Count,
 * an Item that takes a VARIANT index, and IEnumerable for foreach. Several members return a raw
 * IDispatch object, which the caller casts to the matching interface here or in the framework
 * namespaces.
 */
namespace SolidEdgeDraft
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("016B11FB-CDC0-11CE-A035-08003601E53B"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DraftDocument
    {
        /// <summary>
        /// The fixed DispId skips name lookup, so changing this number sends the call to a
        /// different member of the host.
        /// </summary>
        [DispId(39)]
        SolidEdgeFramework.SelectSet SelectSet { [DispId(39), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        [DispId(0x1066)]
        Sheet ActiveSheet { [DispId(0x1066), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }

        // Members without a DispId are bound by name (IDispatch::GetIDsOfNames).
        Sections Sections { [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// To visit only one kind of sheet, either filter each Sheet on SectionType or go through
        /// Sections instead.
        /// </summary>
        Sheets Sheets { [return: MarshalAs(UnmanagedType.Interface)] get; }
        void Activate();
        void SaveAs([In, MarshalAs(UnmanagedType.BStr)] string NewName);
        /// <summary>
        /// If the caller leaves SaveChanges out, C# passes Type.Missing, which reaches the host as
        /// a missing optional argument, so the host's own default applies.
        /// </summary>
        void Close([In, Optional, MarshalAs(UnmanagedType.Struct)] object SaveChanges);
        void UpdatePropertyTextCacheAndDisplay();
    }

    /// <summary>The draft's sections: the working sheets and the background sheets.</summary>
    [ComImport, Guid("823E92A0-5EB1-11CE-956A-08003601DFE5"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Sections
    {
        /// <summary>
        /// Both sections are fetched by name, so the spelling of WorkingSection and
        /// BackgroundSection is the string sent to GetIDsOfNames.
        /// </summary>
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
        /// <summary>
        /// Count combined with the 1-based Item gives the loop range: for a Count of 3, the valid
        /// positions are 1, 2 and 3, and 0 is outside it.
        /// </summary>
        int Count { get; }
        /// <summary>
        /// Index is marshaled as a VARIANT, so it can carry an int or another value for the host to
        /// resolve. The returned object is then queried for the Sheet interface.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        Sheet Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    /// <summary>
    /// The numbers cross to the host as plain ints. Because 0 is igWorkingSheetSectionType, an
    /// uninitialized value of this enum reads as a working sheet.
    /// </summary>
    public enum SheetSectionTypeConstants
    {
        igWorkingSheetSectionType = 0,
        igBackgroundSheetSectionType = 1,
    }

    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("FFB20FA0-339B-11CE-956A-08003601DFE5")]
    public interface Sheet
    {
        /// <summary>
        /// Arcs2d is typed from SolidEdgeFrameworkSupport, so arcs are added to a sheet through
        /// that namespace's AddByCenterStartEnd.
        /// </summary>
        [DispId(0x1003)]
        SolidEdgeFrameworkSupport.Arcs2d Arcs2d { [DispId(0x1003), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// Groups comes back as an untyped IDispatch. Cast it to SolidEdgeFrameworkSupport.Groups
        /// to reach Item and AddEmptyGroup; the cast works only if the host object answers that
        /// interface's GUID.
        /// </summary>
        [DispId(0x801)]
        object Groups { [DispId(0x801), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        SheetSectionTypeConstants SectionType { get; }
        DrawingViews DrawingViews { [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// This property is bound by name, so BsplineCurves2d, spelled with a lowercase s, is the
        /// exact string sent to GetIDsOfNames. Renaming it changes the call that the host receives.
        /// </summary>
        SolidEdgeFrameworkSupport.BSplineCurves2d BsplineCurves2d { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    // The types below are bound by name (IDispatch::GetIDsOfNames): no DispIds are given.

    /// <summary>A drawing view on a sheet, with the model it shows.</summary>
    [ComImport, Guid("6B1E0C01-2A4D-4E7B-9C61-5F3D8A2B0001"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DrawingView
    {
        ModelLink ModelLink { [return: MarshalAs(UnmanagedType.Interface)] get; }
        CoordinateSystems2d CoordinateSystems2d { [return: MarshalAs(UnmanagedType.Interface)] get; }
        DVBSplineCurves2d DVBSplineCurves2d { [return: MarshalAs(UnmanagedType.Interface)] get; }
        double ScaleFactor { get; }
        /// <summary>
        /// The owning sheet is returned untyped; cast it to Sheet to read SectionType or its
        /// collections.
        /// </summary>
        object Sheet { [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        void Copy();
        void Drop();
        void Delete();
    }

    [ComImport, Guid("6B1E0C02-2A4D-4E7B-9C61-5F3D8A2B0002"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), System.Reflection.DefaultMember("Item")]
    public interface DrawingViews : System.Collections.IEnumerable
    {
        /// <summary>
        /// A foreach loop over this collection works because the runtime maps GetEnumerator to the
        /// enumerator the host exposes through IDispatch.
        /// </summary>
        int Count { get; }
        [return: MarshalAs(UnmanagedType.Interface)]
        DrawingView Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    /// <summary>The link from a drawing view to its model document (a part or an assembly).</summary>
    [ComImport, Guid("6B1E0C03-2A4D-4E7B-9C61-5F3D8A2B0003"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface ModelLink
    {
        /// <summary>
        /// The result is dynamic, so every member access on it is resolved at run time through
        /// IDispatch. A misspelled member fails only when that line runs.
        /// </summary>
        dynamic ModelDocument { [return: MarshalAs(UnmanagedType.IDispatch)] get; }
    }

    [ComImport, Guid("6B1E0C04-2A4D-4E7B-9C61-5F3D8A2B0004"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), System.Reflection.DefaultMember("Item")]
    public interface CoordinateSystems2d : System.Collections.IEnumerable
    {
        int Count { get; }
        [return: MarshalAs(UnmanagedType.Interface)]
        CoordinateSystem2d Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    /// <summary>A 2D coordinate system of a drawing view: the model's axes as seen on the sheet.</summary>
    [ComImport, Guid("6B1E0C05-2A4D-4E7B-9C61-5F3D8A2B0005"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface CoordinateSystem2d
    {
        /// <summary>
        /// IsDefault lets a loop over CoordinateSystems2d pick out the default system without
        /// relying on its position or Name.
        /// </summary>
        bool IsDefault { get; }
        string Name { [return: MarshalAs(UnmanagedType.BStr)] get; }
        void GetAxisProperties([In] CoordinateSystem2dAxisConstants Axis, [MarshalAs(UnmanagedType.BStr)] out string PositiveAxis, out double x, out double y);
        void GetOrigin(out double x, out double y);
    }

    /// <summary>
    /// Because 0 is seCoordinateSystem2dAxisHigh, default(CoordinateSystem2dAxisConstants) selects
    /// High.
    /// </summary>
    public enum CoordinateSystem2dAxisConstants
    {
        seCoordinateSystem2dAxisHigh = 0,
        seCoordinateSystem2dAxisLow = 1,
    }

    [ComImport, Guid("6B1E0C06-2A4D-4E7B-9C61-5F3D8A2B0006"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DVArc2d
    {
        double Radius { get; }
        double StartAngle { get; }
        double SweepAngle { get; }
        void GetCenterPoint(out double x, out double y);
    }

    [ComImport, Guid("6B1E0C07-2A4D-4E7B-9C61-5F3D8A2B0007"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DVCircle2d
    {
        double Radius { get; }
        void GetCenterPoint(out double x, out double y);
    }

    [ComImport, Guid("6B1E0C08-2A4D-4E7B-9C61-5F3D8A2B0008"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DVLine2d
    {
        void GetStartPoint(out double x, out double y);
        void GetEndPoint(out double x, out double y);
    }

    [ComImport, Guid("6B1E0C09-2A4D-4E7B-9C61-5F3D8A2B0009"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DVBSplineCurve2d
    {
        /// <summary>
        /// Each view curve can reach back to its owning DrawingView and to the Application, so code
        /// that holds only a curve can still walk upward.
        /// </summary>
        DrawingView DrawingView { [return: MarshalAs(UnmanagedType.Interface)] get; }
        SolidEdgeFramework.Application Application { [return: MarshalAs(UnmanagedType.Interface)] get; }
        double Length { get; }
        void Range(out double x1, out double y1, out double x2, out double y2);
    }

    [ComImport, Guid("6B1E0C0A-2A4D-4E7B-9C61-5F3D8A2B000A"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), System.Reflection.DefaultMember("Item")]
    public interface DVBSplineCurves2d : System.Collections.IEnumerable
    {
        int Count { get; }
        [return: MarshalAs(UnmanagedType.Interface)]
        DVBSplineCurve2d Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    /// <summary>The window that shows a sheet.</summary>
    [ComImport, Guid("6B1E0C0B-2A4D-4E7B-9C61-5F3D8A2B000B"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface SheetWindow
    {
        void Paste();
    }
}
