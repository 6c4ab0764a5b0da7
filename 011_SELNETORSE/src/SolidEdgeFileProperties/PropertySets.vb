Imports System.Runtime.InteropServices

Namespace Global.SolidEdgeFileProperties

    ''' <summary>
    ''' The property sets of a Solid Edge file read without Solid Edge, through COM: New makes the
    ''' class, Open reads a file, Save writes it back.
    ''' </summary>
    <ComImport(), Guid("0E2F5C43-7A1B-4D6E-8B3C-9F4A2D1E6C01"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), CoClass(GetType(PropertySetsClass))>
    Public Interface PropertySets
        Inherits System.Collections.IEnumerable
        Sub Open(<MarshalAs(UnmanagedType.BStr)> ByVal Filename As String, ByVal OpenReadOnly As Boolean)
        Sub Save()
        Function Item(ByVal Index As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object
    End Interface

    <ComImport(), Guid("0E2F5C43-7A1B-4D6E-8B3C-9F4A2D1E6C02")>
    Public Class PropertySetsClass
    End Class

    <ComImport(), Guid("0E2F5C43-7A1B-4D6E-8B3C-9F4A2D1E6C03"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    Public Interface Properties
        Inherits System.Collections.IEnumerable
        Function Item(ByVal Index As Object) As <MarshalAs(UnmanagedType.IDispatch)> Object
    End Interface
End Namespace
