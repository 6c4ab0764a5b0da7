Imports System.Runtime.InteropServices

Namespace SolidEdgeAssembly

    ''' <summary>
    ''' Represents the top object for programming a Solid Edge assembly document.
    ''' </summary>
    ''' <seealso class='IDispatch'/>
    <ComImport()>
    <Guid("00C6BF00-483B-11CE-951A-08003601BE52")>
    <InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    <TypeIdentifier()>
    Public Interface AssemblyDocument

#Region "Properties"

        ''' <summary>
        ''' Represents the top-level occurrences collection.
        ''' </summary>
        <DispId(16390)>
        ReadOnly Property Occurrences() As <MarshalAs(UnmanagedType.Interface)> Occurrences

        ''' <summary>
        ''' Returns the collection of coordinate systems. 
        ''' </summary>
        <DispId(24581)>
        ReadOnly Property CoordinateSystems() As <MarshalAs(UnmanagedType.Interface)> SolidEdgePart.CoordinateSystems

#End Region

    End Interface

    ''' <summary>
    ''' Represents an occurrence in an assembly document.
    ''' </summary>
    ''' <seealso class='IDispatch'/>
    <ComImport()>
    <Guid("600251C5-E2F4-11D2-BED3-080036B4D502")>
    <InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    <TypeIdentifier()>
    Public Interface Occurrence

#Region "Properties"

        ''' <summary>
        ''' Returns the file name of the file/document relating to this occurrence.
        ''' </summary>
        <DispId(39)>
        ReadOnly Property OccurrenceFileName() As <MarshalAs(UnmanagedType.BStr)> String

        ''' <summary>
        ''' Returns the document object to which this occurrence points.
        ''' </summary>
        <DispId(38)>
        ReadOnly Property OccurrenceDocument() As <MarshalAs(UnmanagedType.IDispatch)> Object

#End Region

    End Interface

    ''' <summary>
    ''' Collection of Occurrence objects.
    ''' </summary>
    ''' <seealso class='Occurrence'/>
    <ComImport()>
    <System.Reflection.DefaultMember("Item")>
    <Guid("7AD88CC9-E2F4-11D2-BED3-080036B4D502")>
    <InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
    <TypeIdentifier()>
    Public Interface Occurrences
        Inherits System.Collections.IEnumerable

#Region "Methods"

        ''' <summary>
        ''' Returns an occurrence object.
        ''' </summary>
        <DispId(0)>
        Function Item(<[In]()> <MarshalAs(UnmanagedType.Struct)> Index As [Object]) As <MarshalAs(UnmanagedType.Interface)> Occurrence

#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns the number of occurrences in the collection.
        ''' </summary>
        <DispId(3)>
        ReadOnly Property Count() As Integer

#End Region

    End Interface

End Namespace
