/*
 * Declares the application-level automation interfaces used by the draft and support namespaces.
 * These cover the Application root, the open documents, commands with their mouse events, the
 * select set, property and unit collections, and enums for object kinds, key points and command
 * IDs. Control starts at Application: Documents.Open or ActiveDocument yields an IDispatch object
 * that the caller casts to a document interface such as DraftDocument. CreateCommand yields a
 * Command whose events, and its Mouse clicks, call back into the delegates declared here. The
 * enums carry plain integers to and from the host, so their numbers, not their names, are what
 * crosses the boundary.
 */
namespace SolidEdgeFramework
{
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using TypeIdentifierAttribute = System.Runtime.InteropServices.TypeIdentifierAttribute;

    [ComImport, Guid("DED89DB0-45B6-11CE-B307-0800363A1E02"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Application
    {
        /// <summary>
        /// ActiveDocument is an untyped IDispatch. Casting it to DraftDocument does a
        /// QueryInterface on that GUID and throws InvalidCastException when the active document
        /// does not answer it.
        /// </summary>
        [DispId(2)]
        object ActiveDocument { [DispId(2), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        /// <summary>
        /// The setter marshals the value as a VARIANT_BOOL, where true travels as -1 and false as
        /// 0.
        /// </summary>
        [DispId(0x49)]
        bool DelayCompute { [DispId(0x49), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x49)] [param: MarshalAs(UnmanagedType.VariantBool)] set; }

        /// <summary>
        /// The enum is passed as its integer value. Several SolidEdgeCommandConstants names share
        /// 0xafc8, so passing any of them starts the same command.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x4f)]
        void StartCommand([In] SolidEdgeCommandConstants CommandID);

        // Members without a DispId are bound by name (IDispatch::GetIDsOfNames).
        Documents Documents { [return: MarshalAs(UnmanagedType.Interface)] get; }
        bool DisplayAlerts { get; set; }
        bool Visible { get; set; }
        /// <summary>
        /// Attach the Activate, Terminate and Mouse.MouseClick handlers before calling Start,
        /// because Activate is raised as soon as the command starts.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        Command CreateCommand([In] int CmdFlags);
        /// <summary>
        /// The active window comes back untyped. To call Paste, cast it to
        /// SolidEdgeDraft.SheetWindow; the cast throws if the window does not answer that
        /// interface.
        /// </summary>
        object ActiveWindow { [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        bool EnableStereo { get; set; }
    }

    /// <summary>
    /// Neither command event carries arguments, so a handler learns which command fired only from
    /// the object it subscribed to.
    /// </summary>
    public delegate void _ICommandEvents_TerminateEventHandler();
    public delegate void _ICommandEvents_ActivateEventHandler();
    /// <summary>
    /// pWindowDispatch and pGraphicDispatch both arrive as plain object, so a handler needs a cast
    /// or dynamic before using them. The click position comes as three doubles, and lKeyPointType
    /// arrives as an int.
    /// </summary>
    public delegate void _IMouseEvents_MouseClickEventHandler(short sButton, short sShift, double dX, double dY, double dZ, [MarshalAs(UnmanagedType.IDispatch)] object pWindowDispatch, int lKeyPointType, [MarshalAs(UnmanagedType.IDispatch)] object pGraphicDispatch);

    /// <summary>
    /// A command the caller runs in the host: Activate is raised when it starts, its mouse reports
    /// clicks, and Terminate is raised when the command ends. Setting Done ends it.
    /// </summary>
    [ComImport, Guid("D5A4B2A1-6E2B-4C1E-8F1A-3B9C7D2E4F01"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Command
    {
        /// <summary>
        /// Mouse is fetched by name. Handlers go on its MouseClick event, not on the Command
        /// itself.
        /// </summary>
        Mouse Mouse { [return: MarshalAs(UnmanagedType.Interface)] get; }
        bool Done { get; set; }
        void Start();
        event _ICommandEvents_TerminateEventHandler Terminate;
        event _ICommandEvents_ActivateEventHandler Activate;
    }

    [ComImport, Guid("D5A4B2A1-6E2B-4C1E-8F1A-3B9C7D2E4F02"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Mouse
    {
        event _IMouseEvents_MouseClickEventHandler MouseClick;
    }

    /// <summary>
    /// The open documents. Item and Open return a raw IDispatch, since a document can be of any kind.
    /// </summary>
    [ComImport, Guid("290D47B0-F718-11CD-8B57-080036181E02"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), DefaultMember("Item")]
    public interface Documents : IEnumerable
    {
        /// <summary>
        /// Count is read by name, and Item takes a VARIANT index, as in the other collections here.
        /// </summary>
        int Count { get; }
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// Open sends Filename to the host as a BSTR and returns the opened document as IDispatch
        /// for the caller to cast. A failure inside the host surfaces as an exception, usually a
        /// COMException.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Open([In, MarshalAs(UnmanagedType.BStr)] string Filename);
    }

    /// <summary>
    /// Shared with the parts that reference this library (no TypeIdentifier, which would hide it
    /// from them). Values are the package's own.
    /// </summary>
    public enum KeyPointType
    {
        /// <summary>
        /// Each value is a distinct single bit between 1 and 0x8000, so a combined code can be
        /// tested with &amp;, for example (code &amp; igKeyPointEnd) != 0. The enum has no Flags
        /// attribute, so ToString on a combination such as 3 (Start and End) prints "3".
        /// </summary>
        igKeyPointCallback = 0x8000,
        igKeyPointCenter = 4,
        igKeyPointEnd = 2,
        igKeyPointHorizontalSilhouette = 0x80,
        igKeyPointInteriorNode = 0x200,
        igKeyPointInteriorPole = 0x400,
        igKeyPointMajorAxis = 8,
        igKeyPointMiddle = 0x20,
        igKeyPointMinorAxis = 0x10,
        igKeyPointNonDefining = 0x4000,
        igKeyPointPointOnly = 0x40,
        igKeyPointStart = 1,
        igKeyPointVerticalSilhouette = 0x100
    }

    /// <summary>
    /// Values are signed 32-bit integers, many of them negative. An int reported by the host casts
    /// straight to ObjectType; a number outside this list still casts, but then matches no named
    /// case.
    /// </summary>
    public enum ObjectType
    {
        igArc2d = -1654322688,
        igArc3D = 2034152404,
        igAsmRefPlane = -1442041198,
        igAxialRelation3d = 1472929712,
        igAngularRelation3d = 1290792304,
        igBalloon = 384307874,
        igBoltHoleCircle = -1157564964,
        igBoundary2d = 515045920,
        igBSplineCurve3D = 1245532886,
        igBsplineCurve2d = -1803336960,
        igCamFollowerRelation3d = -1356510324,
        igCenterLine = 505332097,
        igCenterMark = 505332096,
        igCenterPlaneRelation3d = -890093169,
        igChamferRelation2d = 1650559520,
        igCircle3D = -1495700349,
        igCircle2d = -1876241792,
        igCircularPattern2d = 161169008,
        igCoordinateSystemRelation3d = -1282956375,
        igColinearRelation2d = -1337543801,
        igCornerAnnotation = 815208865,
        igComplexString2d = 928044128,
        igComponentImage2d = -1362100758,
        igComponentSketch = -1272438573,
        igConic2d = 1525194611,
        igConcentricRelation2d = 1679388272,
        igConnector = 1859111096,
        igCuttingPlane = -987770656,
        igDatumFrame = -1727514096,
        igDatumPoint = -1927130447,
        igDatumTarget = 1370023760,
        igDetailEnvelope = -1650313040,
        igDimension = 488188096,
        igDividedPart = -1940558319,
        igDrawingView = 1298446368,
        igEllipse2d = -1555480560,
        igEllipticalArc2d = -566911424,
        igEqualRelation2d = -1337543803,
        igFamilyMember = 640059719,
        /// <summary>
        /// igFeatureContolFrame and igFeatureControlFrame share 77832960. A switch can list only
        /// one of the two, and ToString for that value may return either name.
        /// </summary>
        igFeatureContolFrame = 77832960,
        igFeatureControlFrame = 77832960,
        igFilletRelation2d = -367594016,
        igFittedCurve2d = -822504112,
        igFixRelation2d = -902087584,
        igGearRelation3d = -1244417873,
        igGostWeldSymbol = -94114560,
        igGroundRelation3d = 1959028688,
        igGroup = -637360432,
        igHole2d = 82322336,
        igHorizontalAlignRelation2d = -401894992,
        igHorizontalRelation2d = -280074960,
        igImage2d = 2018227021,
        igIntersectRelation2d = 1166881824,
        igKeyPointRelation2d = 768508992,
        igLeader = 1421415312,
        igLine2d = 760091584,
        igLine3D = 940686830,
        igLineString2d = -126503776,
        igLinkRelation2d = 1650559521,
        igMeasureVariable = 922931924,
        igOccurrence = 1610764741,
        igOffsetRelation2d = 296913277,
        igPart = -1879909117,
        igParallelRelation2d = 463670656,
        igPathRelation3d = -1356510323,
        igPerpendicularRelation2d = 640124384,
        igPlanarRelation3d = -2058948880,
        igPoint2d = -1728529392,
        igPoint3D = 1870596239,
        igPointOnRelation2d = 273497200,
        igPointRelation3d = -31813184,
        igProfile = 1584866912,
        igProfileSet = -1521484909,
        igReference = -768828720,
        igRefAxis = -961115504,
        igRefPlane = 732824896,
        igRigidSetRelation3d = 1917428400,
        igRectangularPattern2d = -318384800,
        igSketch = 1689979564,
        igSketch3D = -2054330988,
        igSmartFrame2d = 1532309040,
        igSheetView = -945616692,
        igSetRelation2d = 769466240,
        igSymmetricRelation2d = -1337543808,
        igSymbol2d = 1906059870,
        igSurfaceFinishTexture = 1546072208,
        igTangentRelation2d = 709097856,
        igTangentRelation3d = 918452310,
        igTextBox = 2004510816,
        igTextProfile = 18394125,
        igTopologyReference = 1820054840,
        igTube = 1453593158,
        igVariable = 1984425411,
        igVerticalAlignRelation2d = -1179755088,
        igVerticalRelation2d = -83892864,
        igViewPlane = -1454771360,
        igWeldSymbol = -42581280,
        seArcSegment = -1796011174,
        seAssemblyBodies = 1900166059,
        seAssemblyBody = -1873862129,
        seAssemblyGroup = 676108639,
        seAssemblyGroups = -2004545918,
        seComponentLayout = 2038767277,
        seConfiguration = 2079619202,
        seCurveSegment = 1430040056,
        seDVArc2d = -1804156302,
        seDVBSplineCurve2d = 1550814640,
        seDVCircle2d = -2074243498,
        seDVEllipse2d = -429893932,
        seDVEllipticalArc2d = -1799795820,
        seDVLine2d = 877758166,
        seDVLineString2d = 1720171476,
        seDVPoint2d = 206852904,
        seLayout = 911078209,
        seLineSegment = 1453593156,
        seOccurrences = -825730197,
        seSelectSet = -586046304,
        seSegmentAngularRelation3d = -1887087796,
        seSegmentDirectionRelation3d = 1491687901,
        seSegmentDistanceRelation3d = 1491687902,
        seSegmentPointRelation3d = 1491687900,
        seSegmentRadiusRelation3d = -1607610092,
        seSegmentTangentRelation3d = 1576341804,
        seSimplifiedAssembly = -1840907999,
        seSubassemblyBodies = -794120783,
        seSubassemblyBody = 1233590176,
        seVirtualComponent = 1890705030,
        seVirtualComponentOccurrence = -1170758697,
        igSubAssembly = -1879909116,
        igSubOccurrence = -1020639365
    }

    [ComImport, Guid("F9293970-4812-11CE-9647-0800367E0502"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), DefaultMember("Item")]
    public interface SelectSet : IEnumerable
    {
        /// <summary>
        /// DispId 0 is DISPID_VALUE, the default member, so late-bound callers can reach Item
        /// without naming it.
        /// </summary>
        [DispId(0), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Delete();
        // Bound by name (IDispatch::GetIDsOfNames).
        void Add([In, MarshalAs(UnmanagedType.IDispatch)] object Dispatch);
        void RemoveAll();
        /// <summary>
        /// Item, Delete and Count are invoked by fixed DispIds, while Add and RemoveAll are looked
        /// up by name, so only those two depend on their C# spelling.
        /// </summary>
        [DispId(3)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(3)] get; }
    }

    /// <summary>
    /// These values are passed to Application.StartCommand as ints. Some are written in hex and
    /// some in decimal, which makes no difference to the value.
    /// </summary>
    public enum SolidEdgeCommandConstants
    {
        seAssemblyPlacePartCommand = 0x8017,
        /// <summary>
        /// sePartSelectCommand, seSheetMetalSelectCommand, seAssemblySelectCommand and
        /// seDraftSelectCommand all equal 0xafc8. A switch over this enum can hold only one of
        /// them, and ToString for that value may return any of the four.
        /// </summary>
        sePartSelectCommand = 0xafc8,
        sePartInsertPartCommand = 40254,
        seSheetMetalSelectCommand = 0xafc8,
        seAssemblySelectCommand = 0xafc8,
        seDraftSelectCommand = 0xafc8,
        seConvertCommand = 10452,
        seRefreshViewCommand = 32876,
        seSurfaceVisualCommand = 11129
    }

    /// <summary>A document's property sets (summary, custom, ...), by name.</summary>
    [ComImport, Guid("6B1E0C0D-2A4D-4E7B-9C61-5F3D8A2B000D"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), DefaultMember("Item")]
    public interface PropertySets : IEnumerable
    {
        int Count { get; }
        /// <summary>
        /// Each set is returned as a raw IDispatch object. A caller that wants typed access must
        /// cast it, and the cast succeeds only if the host object answers the target interface's
        /// GUID.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    [ComImport, Guid("6B1E0C0E-2A4D-4E7B-9C61-5F3D8A2B000E"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), DefaultMember("Item")]
    public interface Properties : IEnumerable
    {
        int Count { get; }
        /// <summary>
        /// Item returns an untyped IDispatch here too, so reading a property's members means a cast
        /// or dynamic.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }

    /// <summary>A document's units (length, angle, ...), bound by name through IDispatch.</summary>
    [ComImport, Guid("6B1E0C34-2A4D-4E7B-9C61-5F3D8A2B0034"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), DefaultMember("Item")]
    public interface UnitsOfMeasure : IEnumerable
    {
        int Count { get; }
        /// <summary>
        /// Each unit comes back as a raw IDispatch; its members are reached late-bound through
        /// dynamic.
        /// </summary>
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Item([In, MarshalAs(UnmanagedType.Struct)] object Index);
    }
}
