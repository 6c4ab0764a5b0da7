/*
 * Declares the 2D geometry side of the same automation model: arcs, lines, circles and B-spline
 * curves with their collections, plus geometry styles, groups, dimensions, text boxes and
 * alignment enums. A sheet's Arcs2d creates an arc from centre, start and end points, and each arc
 * exposes a GeometryStyle2d whose LinearColor and Width can be set. Groups start empty from
 * AddEmptyGroup and are then filled through AddToGroup. Members with a DispId are invoked by that
 * number, and the rest are resolved by name when called.
 */
namespace SolidEdgeFrameworkSupport
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("032213A0-0057-11CE-976E-08003601E26D"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Arc2d
    {
        [DispId(1)]
        GeometryStyle2d Style { [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [Guid("DC912D30-0056-11CE-976E-08003601E26D"), ComImport, DefaultMember("Item"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Arcs2d : IEnumerable
    {
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Arc2d Item([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// The six doubles form three x, y pairs: centre, start and end, for example centre (0, 0),
        /// start (1, 0) and end (0, 1). The new Arc2d is returned, so its Style can be adjusted
        /// straight after creation.
        /// </summary>
        [DispId(0x65), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Arc2d AddByCenterStartEnd([In] double xCenter, [In] double yCenter, [In] double xStart, [In] double yStart, [In] double xEnd, [In] double yEnd);
    }

    [Guid("787328E0-06A9-11CE-976E-08003601E26D"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface BSplineCurve2d
    {
        [DispId(0x1807)]
        int NodeCount { [DispId(0x1807), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; }
        /// <summary>
        /// One key point comes back through out parameters as x, y, z plus its type and handle.
        /// KeypointType holds whatever int the host writes, so a combination of bits or an unlisted
        /// value still arrives unchanged.
        /// </summary>
        [DispId(0x2802), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetKeyPoint([In] int Index, out double x, out double y, out double z, out SolidEdgeFramework.KeyPointType KeypointType, out int HandleType);
    }

    [Guid("D175E580-19F0-11CF-9947-08003601B103"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface GeometryStyle2d
    {
        [DispId(1)]
        int LinearColor { [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [param: In] set; }
        /// <summary>
        /// Width and LinearColor are both read and written through fixed DispIds (2 and 1), so each
        /// setter reaches the host without a name lookup.
        /// </summary>
        [DispId(2)]
        double Width { [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [param: In] set; }
    }

    [Guid("C1430B82-CE5D-11CE-9472-0800361C0602"), ComImport, DefaultMember("Item"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Group : IEnumerable
    {
        /// <summary>
        /// Both arguments are optional VARIANTs, and an omitted one goes to the host as a missing
        /// argument. An object[] passed in Objects travels as a SAFEARRAY of VARIANTs.
        /// </summary>
        [DispId(0x65), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void AddToGroup([In, MarshalAs(UnmanagedType.Struct), Optional] object NumObjects, [In, MarshalAs(UnmanagedType.Struct), Optional] object Objects);
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    [DefaultMember("Item"), ComImport, Guid("C1430B85-CE5D-11CE-9472-0800361C0602"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Groups : IEnumerable
    {
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Group Item([In, MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// AddEmptyGroup returns a Group with nothing in it; call AddToGroup on that Group to fill
        /// it. Sheet.Groups returns this collection untyped, so cast it first.
        /// </summary>
        [DispId(0x66), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Group AddEmptyGroup();
    }

    [ComImport, Guid("77169D81-EC58-11CD-BB2E-08003601BDA9"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Line2d
    {
        /// <summary>
        /// Both endpoints are returned only through out pairs, so the caller declares two doubles
        /// for each point before the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x60011805)]
        void GetStartPoint(out double x, out double y);
        [DispId(0x60011807), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void GetEndPoint(out double x, out double y);
    }

    /// <summary>A dimension on a sheet: how it is shown, and its tolerance texts.</summary>
    [ComImport, Guid("D5A4B2A1-6E2B-4C1E-8F1A-3B9C7D2E4F03"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Dimension
    {
        /// <summary>
        /// DisplayType chooses nominal (0) or tolerance (1). default(DimDispTypeConstants) is
        /// nominal.
        /// </summary>
        DimDispTypeConstants DisplayType { get; set; }
        /// <summary>
        /// Both tolerance values are BSTR strings, not numbers, so the caller formats any number
        /// before setting them.
        /// </summary>
        string PrimaryUpperTolerance { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
        string PrimaryLowerTolerance { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
    }

    public enum DimDispTypeConstants
    {
        igDimDisplayTypeNominal = 0,
        igDimDisplayTypeTolerance = 1,
    }

    [ComImport, Guid("6B1E0C0C-2A4D-4E7B-9C61-5F3D8A2B000C"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), DefaultMember("Item")]
    public interface BSplineCurves2d : IEnumerable
    {
        int Count { get; }
        [return: MarshalAs(UnmanagedType.Interface)]
        BSplineCurve2d Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    // The types below are bound by name (IDispatch::GetIDsOfNames): no DispIds are given.

    [ComImport, Guid("6B1E0C30-2A4D-4E7B-9C61-5F3D8A2B0030"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), DefaultMember("Item")]
    public interface Lines2d : IEnumerable
    {
        int Count { get; }
        [return: MarshalAs(UnmanagedType.Interface)]
        Line2d Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [return: MarshalAs(UnmanagedType.Interface)]
        Line2d AddBy2Points([In] double x1, [In] double y1, [In] double x2, [In] double y2);
        [return: MarshalAs(UnmanagedType.Interface)]
        Line2d AddByPointAngleLength([In] double x, [In] double y, [In] double Angle, [In] double Length);
    }

    [ComImport, Guid("6B1E0C31-2A4D-4E7B-9C61-5F3D8A2B0031"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Circle2d
    {
        /// <summary>
        /// Radius has a setter here, unlike the read-only DVCircle2d.Radius in the draft namespace.
        /// </summary>
        double Radius { get; set; }
        void GetCenterPoint(out double x, out double y);
    }

    /// <summary>A text box on a sheet.</summary>
    [ComImport, Guid("6B1E0C32-2A4D-4E7B-9C61-5F3D8A2B0032"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface TextBox
    {
        /// <summary>
        /// Text is read and written as a BSTR; setting it replaces the box's whole text in one
        /// call.
        /// </summary>
        string Text { [return: MarshalAs(UnmanagedType.BStr)] get; [param: MarshalAs(UnmanagedType.BStr)] set; }
    }

    [ComImport, Guid("6B1E0C33-2A4D-4E7B-9C61-5F3D8A2B0033"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), DefaultMember("Item")]
    public interface TextBoxes : IEnumerable
    {
        int Count { get; }
        [return: MarshalAs(UnmanagedType.Interface)]
        TextBox Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    /// <summary>
    /// Values start at 1, so default(TextHorizontalAlignmentConstants), which is 0, names no
    /// member. Set a value explicitly before passing it.
    /// </summary>
    public enum TextHorizontalAlignmentConstants
    {
        igTextHzAlignLeft = 1,
        igTextHzAlignCenter = 2,
        igTextHzAlignRight = 3,
    }

    /// <summary>
    /// Values 1 to 3 mirror the horizontal enum, and 0 is likewise no member.
    /// </summary>
    public enum TextVerticalAlignmentConstants
    {
        igTextHzAlignVTop = 1,
        igTextHzAlignVCenter = 2,
        igTextHzAlignVBottom = 3,
    }
}
