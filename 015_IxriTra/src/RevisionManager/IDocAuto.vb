Imports System.Runtime.InteropServices


Namespace RevisionManager
#Region "SolidEdge"

''' <summary>
''' Calls are dispatched through IDispatch by DispId, so the numbers decide which member runs, not
''' the order of the declarations here.
''' </summary>
<ComImport()>
<TypeIdentifier()>
<InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
<Guid("5CAC1972-0CD0-11D1-BC6F-0800360E1E02")>
Public Interface IDocAuto

    ''' <summary>
    ''' _FullName uses DispId 0, the default member of the dispinterface, so a late-bound caller
    ''' that reads the object's value gets the full name.
    ''' </summary>
    <DispId(5)>
    Property FullName As String
    '
    ' 요약:
    '     Specifies the full path and name of the document. Equivalent to FullName
    <DispId(0)>
    Property _FullName As String
    '
    ' 요약:
    '     Returns a link document
    <DispId(9)>
    Default ReadOnly Property LinkedDocuments(<[In], [Optional], MarshalAs(UnmanagedType.Struct)>
                                      ByVal LinkTypeOption As Object) As <MarshalAs(UnmanagedType.IDispatch)>
                                          Object
    '
    ' 요약:
    '     Makes a copy of a document and registers if with the Revision Manager
    <DispId(7)>
    Function Copy(<MarshalAs(UnmanagedType.BStr)>
                  ByVal NewFileName As String,
                  <[In], [Optional], MarshalAs(UnmanagedType.Struct)>
                  ByVal NewRevision As Object,
                  <[In], [Optional], MarshalAs(UnmanagedType.Struct)>
                  ByVal NewDocNum As Object,
                  <[In], [Optional], MarshalAs(UnmanagedType.Struct)>
                  ByVal [Option] As Object) As Integer

End Interface
#End Region

#Region "RevisionManager; ver.10 or 12"
''' <summary>
''' Every Optional Object parameter below is passed as a VARIANT. If a caller leaves one out, VB
''' passes Missing, which the server treats as not supplied and then applies its own default. Open
''' returns a late-bound IDispatch object, so the caller must cast it to a declared interface before
''' using typed members.
''' </summary>
<ComImport()>
<InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
<TypeIdentifier()>
<Guid("DF778D1B-0AA4-11D1-BC6E-0800360E1E02")>
Public Interface IRMgrApp

    '
    ' 요약:
    '     Opens a document, using revision rule to determine which revision,

    ' 매개 변수:
    '   FileName:
    '     Filename string, which can be an operational path name, a Physical path name,
    '     or a URL.

    '   RevisionRuleOption:
    '     Optional revision rule for the document.  If this value is not specified,
    '     the rule that would be applied is one of the following:*the rule on this
    '     attribute of the document's static link in the parent document, if the
    '     document is being opened as part of opening the parent*the last used rule
    '     for this document, regardless of whether the rule was obtained during
    '     a Solid Edge session or during an interactive Revision Rule dialog from
    '     Revision Manager.*a default rule specified by the administrator.  (User
    '     can only choose this rule through a dialog from Revision Manager.)

    '   StopFileOpenIfRevisionRuleNotApplicable:
    '     If the document cannot be opened using the selected revision rule, an answer
    '     of true to this parameter will stop the open of the document (even if there
    '     is MaxCopy=-1 and therefore -1 is returned).  An answer of False allows
    '     the document to be returned using the copy on Open feature. The False answer
    '     is the more traditional SolidEdge answer. Note that Revision Rules and
    '     Max Copy properties can be dependent on the previously selected Revision
    '     Rule if "Document specifies branch" has been set by the Administrator.
    '     (An advanced Administrator R/M option)
    <DispId(3)>
    Function Open(<MarshalAs(UnmanagedType.BStr)>
                  ByVal FileName As String,
                  <[In], [Optional], MarshalAs(UnmanagedType.Struct)>
                  ByVal RevisionRuleOption As Object,
                  <[In], [Optional], MarshalAs(UnmanagedType.Struct)>
                  ByVal StopFileOpenIfRevisionRuleNotApplicable As Object) As _
<MarshalAs(UnmanagedType.IDispatch)>
Object

    ' 요약:
    '     Call this to quit Revision Manager app.
    <DispId(21)>
    Sub Quit()

End Interface
#End Region

End Namespace
