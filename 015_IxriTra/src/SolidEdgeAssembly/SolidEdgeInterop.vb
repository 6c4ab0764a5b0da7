Imports System.Runtime.InteropServices

#Region "SOLIDEDGE Assembly"
Namespace SolidEdgeAssembly

    ''' <summary>
    ''' These are IDispatch interfaces, so each call is sent by DispId rather than by the member's
    ''' position. The Guid and every DispId must match the Solid Edge type library, or a call
    ''' reaches the wrong member or fails.
    ''' </summary>
    <ComImport()>
    <InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    <Guid("00C6BF00-483B-11CE-951A-08003601BE52")>
    <TypeIdentifier()>
    Public Interface AssemblyDocument

        ' Properties
        <DispId(23)>
        ReadOnly Property Path As <MarshalAs(UnmanagedType.BStr)> String

        <DispId(16390)>
        ReadOnly Property Occurrences As <MarshalAs(UnmanagedType.Interface)> Occurrences

    End Interface

    ''' <summary>
    ''' Only some of the library's members are declared. Because binding is by DispId, leaving the
    ''' others out does not change how the declared ones are called.
    ''' </summary>
    <ComImport()>
    <InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    <Guid("6D4CC840-9B76-11CE-A2AB-08003601B7AD")>
    <TypeIdentifier()>
    Public Interface GroundRelation3d

#Region "Methods"

        '
        ' 요약:
        '     Deletes the GroundRelation3d object.
        <DispId(3)>
        Sub Delete()

#End Region

    End Interface
    '
    ' 요약:
    '     Represents an occurrence in an assembly.
    <ComImport()>
    <InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    <Guid("600251C5-E2F4-11D2-BED3-080036B4D502")>
    <TypeIdentifier()>
    Public Interface Occurrence

#Region "Methods"

        '
        ' 요약:
        '     Makes the occurrence modifiable.
        <DispId(37)>
        Sub MakeWritable()

#End Region

#Region "Properties"

        '
        ' 요약:
        '     Returns the Relations3d collection.
        '
        ' 참고:
        '     The type for this property is defined as Object to prevent automatic
        '     loading of the Solid Edge Part type library.
        <DispId(17)>
        ReadOnly Property Relations3d As <MarshalAs(UnmanagedType.IDispatch)> Object
        '
        ' 요약:
        '     Returns the document associated with the occurrence.
        '
        ' 참고:
        '     The document may be a draft, part, or assembly document.The type for
        '     this property is defined as Object to prevent automatic loading of the
        '     Solid Edge Draft, Part and Assembly type libraries.
        <DispId(38)>
        ReadOnly Property OccurrenceDocument As <MarshalAs(UnmanagedType.IDispatch)> Object

#End Region
    End Interface
End Namespace
#End Region
