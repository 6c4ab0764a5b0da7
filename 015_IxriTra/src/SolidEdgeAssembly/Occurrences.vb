Imports System.Runtime.InteropServices

Namespace SolidEdgeAssembly

    ''' <summary>
    ''' The occurrences of an assembly document, reached through IDispatch.
    ''' </summary>
    <ComImport()>
    <InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    <Guid("3C4AB5A4-6E4B-4C5E-9C3A-2B1E5D7F0A11")>
    <TypeIdentifier()>
    Public Interface Occurrences
        Inherits System.Collections.IEnumerable

        ''' <summary>
        ''' Late-bound calls for Count go through dispatch ID 3.
        ''' </summary>
        <DispId(3)>
        ReadOnly Property Count As Integer

        ''' <summary>
        ''' Dispatch ID 0 makes Item the default member, so indexing the collection reaches it
        ''' through IDispatch.
        ''' </summary>
        <DispId(0)>
        Function Item(<[In]()> ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> Occurrence
    End Interface
End Namespace
