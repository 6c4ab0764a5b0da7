/*
 * Declares the Solid Edge draft and framework automation interfaces this program calls late-bound
 * through IDispatch. Application leads to Documents, whose items come back as dynamic and can be
 * converted to DraftDocument, which exposes the Sheets and Sections collections of Sheet objects
 * with their SheetSetup and background. Each member is invoked by its DispId, so a DispId or enum
 * value that differs from the type library reaches the wrong member or fails at run time, while
 * the C# names matter only to callers. The collections share one shape: Count, a default Item that
 * takes a VARIANT index, and IEnumerable for foreach.
 */
#pragma warning disable 1591

namespace SolidEdgeDraft
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// DispInterface DraftDocument
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("016B11FB-CDC0-11CE-A035-08003601E53B")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface DraftDocument
    {
        
        /// <summary>
        /// Dispatched as DispId 1 on this interface. Sheet.Activate uses 115, because DispIds are
        /// numbered per interface, not across the library.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void Activate();
        
        /// <summary>
        /// Read-only, since only a getter is declared, so assigning FullName does not compile. The
        /// BSTR result is marshaled to a .NET string.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string FullName
        {
            [System.Runtime.InteropServices.DispIdAttribute(9)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
        }
        
        /// <summary>
        /// Getter and setter share DispId 18. IDispatch tells them apart by the invoke kind,
        /// property get or property put, not by a separate id.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Name
        {
            [System.Runtime.InteropServices.DispIdAttribute(18)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            
            [System.Runtime.InteropServices.DispIdAttribute(18)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// Returns the document-wide collection, which, unlike Section.Sheets, also offers
        /// AddSheet.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4197)]
        SolidEdgeDraft.Sheets Sheets
        {
            [System.Runtime.InteropServices.DispIdAttribute(4197)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Groups the document's sheets by SheetSectionTypeConstants. Each Section then lists only
        /// its own sheets through SectionSheets.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4199)]
        SolidEdgeDraft.Sections Sections
        {
            [System.Runtime.InteropServices.DispIdAttribute(4199)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
    }
    
    /// <summary>
    /// DispInterface Section
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("2F364920-5EB1-11CE-956A-08003601DFE5")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface Section
    {
        
        /// <summary>
        /// Same property name as DraftDocument.Sheets, but a different DispId (104) and a narrower
        /// type that has only Count and Item.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(104)]
        SolidEdgeDraft.SectionSheets Sheets
        {
            [System.Runtime.InteropServices.DispIdAttribute(104)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// The enum travels as its integer value, so the numbers in SheetSectionTypeConstants must
        /// match the server's. A value that is not listed still converts and simply has no named
        /// member.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(109)]
        SolidEdgeDraft.SheetSectionTypeConstants Type
        {
            [System.Runtime.InteropServices.DispIdAttribute(109)]
            get;
        }
    }
    
    /// <summary>
    /// DispInterface SectionSheets
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("C39CAE50-5FB0-11CE-956A-08003601DFE5")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("Item")]
    public interface SectionSheets : System.Collections.IEnumerable
    {
        
        /// <summary>
        /// Shares DispId 103 with Sheets.Count only because each interface numbers its members
        /// independently.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(103)]
        int Count
        {
            [System.Runtime.InteropServices.DispIdAttribute(103)]
            get;
        }
        
        /// <summary>
        /// DispId 0 is the COM default member and pairs with DefaultMemberAttribute("Item"). Index
        /// is marshaled as a VARIANT (UnmanagedType.Struct), so a boxed int or a string both pass;
        /// which kinds of index and which base are accepted is decided by the server. GetEnumerator
        /// is not declared, because the interop layer maps IEnumerable on a COM dispinterface to
        /// its DISPID_NEWENUM member.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        SolidEdgeDraft.Sheet Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
    }
    
    /// <summary>
    /// DispInterface Sections
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("823E92A0-5EB1-11CE-956A-08003601DFE5")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("Item")]
    public interface Sections : System.Collections.IEnumerable
    {
        
        /// <summary>
        /// Uses DispId 111, not the 103 of the two sheet collections. Members copied between these
        /// interfaces must keep each interface's own ids.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(111)]
        int Count
        {
            [System.Runtime.InteropServices.DispIdAttribute(111)]
            get;
        }
        
        /// <summary>
        /// Returns a Section rather than a Sheet. Otherwise it is the same VARIANT-indexed default
        /// member as the sheet collections.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        SolidEdgeDraft.Section Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
    }
    
    /// <summary>
    /// DispInterface Sheet
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("FFB20FA0-339B-11CE-956A-08003601DFE5")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface Sheet
    {
        
        /// <summary>
        /// A sheet's Name is DispId 106, not the 18 used by DraftDocument.Name. The setter passes
        /// the new name in as a BSTR.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(106)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string Name
        {
            [System.Runtime.InteropServices.DispIdAttribute(106)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            get;
            
            [System.Runtime.InteropServices.DispIdAttribute(106)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
            set;
        }
        
        /// <summary>
        /// Reports the sheet's section with the same enum as Section.Type. For example, a returned
        /// 1 converts to igBackgroundSection.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(130)]
        SolidEdgeDraft.SheetSectionTypeConstants SectionType
        {
            [System.Runtime.InteropServices.DispIdAttribute(130)]
            get;
        }
        
        /// <summary>
        /// Returns the setup object whose SheetHeight and SheetWidth are read and written as
        /// doubles.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(123)]
        SolidEdgeDraft.SheetSetup SheetSetup
        {
            [System.Runtime.InteropServices.DispIdAttribute(123)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// Both accessors marshal the sheet as an interface pointer. The setter passes a Sheet, and
        /// the server decides whether it accepts that sheet as a background.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(128)]
        SolidEdgeDraft.Sheet Background
        {
            [System.Runtime.InteropServices.DispIdAttribute(128)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
            
            [System.Runtime.InteropServices.DispIdAttribute(128)]
            [param: System.Runtime.InteropServices.In()]
            [param: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            set;
        }
        
        /// <summary>
        /// A boolean through IDispatch, so the runtime converts to and from VARIANT_BOOL, where
        /// true is -1 rather than 1.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(129)]
        bool BackgroundVisible
        {
            [System.Runtime.InteropServices.DispIdAttribute(129)]
            get;
            
            [System.Runtime.InteropServices.DispIdAttribute(129)]
            set;
        }
        
        /// <summary>
        /// Activating a sheet goes through this interface's own DispId 115, separate from
        /// activating the document.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(115)]
        void Activate();
        
        /// <summary>
        /// Both arguments go in as BSTRs: a draft file name and the name of a sheet in it. Nothing
        /// here checks either name, and any failure the server reports comes back to the caller as
        /// a COMException.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(244)]
        void ReplaceBackground([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string DraftFileName, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string BackgroundSheetName);
    }
    
    /// <summary>
    /// Constants SheetSectionTypeConstants
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    [System.Runtime.InteropServices.GuidAttribute("3e2b3bdc-f0b9-11d1-bdfd-080036b4d502")]
    public enum SheetSectionTypeConstants
    {
        
        /// <summary>
        /// Holds the type library's numbers: -1 for an unknown section and 0 through 4 for the
        /// named ones. Because values cross COM as plain integers, renumbering them breaks every
        /// read of Type and SectionType.
        /// </summary>
        igUnknownSection = -1,
        
        igWorkingSection = 0,
        
        igBackgroundSection = 1,
        
        igDrawingViewSection = 2,
        
        ig2dModelSection = 3,
        
        igBlockViewSection = 4,
    }
    
    /// <summary>
    /// DispInterface SheetSetup
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("A1BA2BC0-41EA-11CE-BB8E-08003601BB4E")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface SheetSetup
    {
        
        /// <summary>
        /// SheetHeight and SheetWidth are separate dispatch properties (DispIds 11 and 13), so
        /// resizing a sheet takes two put calls.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        double SheetHeight
        {
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(11)]
            set;
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        double SheetWidth
        {
            [System.Runtime.InteropServices.DispIdAttribute(13)]
            get;
            [System.Runtime.InteropServices.DispIdAttribute(13)]
            set;
        }
    }
    
    /// <summary>
    /// DispInterface SheetWindow
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("C7A308CB-428A-11CE-84A7-08003601C5F3")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface SheetWindow
    {
        
        /// <summary>
        /// Paste is the only member declared on SheetWindow, and its DispId must stay exactly as
        /// written in hex.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0x6001001D)]
        void Paste();
    }
    
    /// <summary>
    /// DispInterface Sheets
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("9A318380-3398-11CE-956A-08003601DFE5")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("Item")]
    public interface Sheets : System.Collections.IEnumerable
    {
        
        [System.Runtime.InteropServices.DispIdAttribute(103)]
        int Count
        {
            [System.Runtime.InteropServices.DispIdAttribute(103)]
            get;
        }
        
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        SolidEdgeDraft.Sheet Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// All four parameters are optional. When a C# caller omits them, each object parameter is
        /// sent as Type.Missing, which COM treats as an absent argument. The enum parameter has no
        /// default value, so it is sent as default(SheetSectionTypeConstants), which is 0,
        /// igWorkingSection. InsertBefore and InsertAfter are VARIANTs, and whether both may be
        /// given at once is up to the server.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(105)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        SolidEdgeDraft.Sheet AddSheet([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Name, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] SolidEdgeDraft.SheetSectionTypeConstants SectionType, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object InsertBefore, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object InsertAfter);
    }
}

namespace SolidEdgeFramework
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// The interface exposes the top level application object that manages all documents in the current application instance.
    /// DispInterface Application
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("DED89DB0-45B6-11CE-B307-0800363A1E02")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface Application
    {
        
        /// <summary>
        /// The ActiveDocument property returns the currently active document in the application.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        dynamic ActiveDocument
        {
            // Returned as a late-bound IDispatch, so its members are reached through dynamic and
            // it converts to the typed interfaces, for example DraftDocument.
            [System.Runtime.InteropServices.DispIdAttribute(2)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// The Documents property returns a collection of the currently open documents in the current application instance.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        SolidEdgeFramework.Documents Documents
        {
            // Documents is typed, unlike ActiveDocument, but its Item returns dynamic, so members
            // of each document are still bound late.
            [System.Runtime.InteropServices.DispIdAttribute(21)]
            [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
            get;
        }
        
        /// <summary>
        /// The Visible property attribute controls the application visibility.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(59)]
        bool Visible
        {
            [System.Runtime.InteropServices.DispIdAttribute(59)]
            get;
            
            [System.Runtime.InteropServices.DispIdAttribute(59)]
            set;
        }
        
        /// <summary>
        /// Takes the command as SolidEdgeCommandConstants and sends its integer value. Several
        /// constants share 45000, so passing any of the select commands sends the same number.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(79)]
        void StartCommand([System.Runtime.InteropServices.InAttribute()] SolidEdgeFramework.SolidEdgeCommandConstants CommandID);
    }
    
    /// <summary>
    /// DispInterface Documents
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("290D47B0-F718-11CD-8B57-080036181E02")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("Item")]
    public interface Documents : System.Collections.IEnumerable
    {
        
        /// <summary>
        /// Documents.Item returns a late-bound IDispatch, because an open document can be of any
        /// kind.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        int Count
        {
            // Read-only, and DispId 3 here, not the 103 or 111 of the draft collections.
            [System.Runtime.InteropServices.DispIdAttribute(3)]
            get;
        }
        
        /// <summary>
        /// Returns dynamic because the result is marshaled as IDispatch. Converting it to
        /// DraftDocument is a QueryInterface that throws InvalidCastException when the document is
        /// of another kind.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        dynamic Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
    }
    
    /// <summary>
    /// Constants SolidEdgeCommandConstants
    /// </summary>
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    [System.Runtime.InteropServices.GuidAttribute("8a7efa3a-f000-11d1-bdfc-080036b4d502")]
    public enum SolidEdgeCommandConstants
    {
        
        /// <summary>
        /// The Place Part command.
        /// </summary>
        seAssemblyPlacePartCommand = 32791,
        
        /// <summary>
        /// The Select Part/Sheet Metal command.
        /// </summary>
        sePartSelectCommand = 45000,
        
        /// <summary>
        /// The Insert Part command.
        /// </summary>
        sePartInsertPartCommand = 40254,
        
        /// <summary>
        /// The Select Part/Sheet Metal command.
        /// </summary>
        seSheetMetalSelectCommand = 45000,
        
        /// <summary>
        /// The Select Part/Sheet Metal command.
        /// </summary>
        seAssemblySelectCommand = 45000,
        
        /// <summary>
        /// The Select Draft command.
        /// </summary>
        seDraftSelectCommand = 45000,
        
        /// <summary>
        /// The Convert command.
        /// </summary>
        seConvertCommand = 10452,
        
        /// <summary>
        /// The Refresh View command.
        /// </summary>
        seRefreshViewCommand = 32876,
        
        /// <summary>
        /// The Create Surface - Visual command.
        /// </summary>
        seSurfaceVisualCommand = 11129,
    }
    
    /// <summary>
    /// DispInterface Windows
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("76118C70-FC09-11CD-8B57-080036181E02")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [System.Reflection.DefaultMemberAttribute("Item")]
    public interface Windows : System.Collections.IEnumerable
    {
        
        /// <summary>
        /// Item is the only member declared on Windows. Its result is dynamic, so the members of a
        /// returned window are bound at run time.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(0)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)]
        dynamic Item([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Index);
    }
}
