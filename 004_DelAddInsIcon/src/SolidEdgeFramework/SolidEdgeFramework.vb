' Declares just enough of the Solid Edge automation model to walk from the application to one
' command bar: the application's Environments, an environment's CommandBars, and a bar's Visible
' and Delete members. Every interface is IDispatch-based, so each call is routed by the DispId on
' the member rather than by vtable order. TypeIdentifier marks the interfaces for type equivalence
' with the full interop definitions.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes


Namespace SolidEdgeFramework
' SolidEdgeFramework.Application
<ComImport(),  _
 Guid("DED89DB0-45B6-11CE-B307-0800363A1E02"),  _
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),  _
 TypeIdentifier()>  _
Public Interface Application
    <PreserveSig(), DispId(40)>  _
    Sub Quit()
    <DispId(23)>  _
    ReadOnly Property Environments() As <MarshalAs(UnmanagedType.Interface)> SolidEdgeFramework.Environments
End Interface

' SolidEdgeFramework.Environments
<ComImport(),  _
 Guid("A6713AE0-2BDA-11CE-8E45-08003601BBD5"),  _
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),  _
 DefaultMember("Item"),  _
 TypeIdentifier()>  _
Public Interface Environments
    Inherits System.Collections.IEnumerable
    ''' <summary>
    ''' Item is the DispId 0 default member. The Index argument is marshaled as a VARIANT, so a name
    ''' string such as Part can be passed.
    ''' </summary>
    <PreserveSig(), DispId(0)>  _
    Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgeFramework.Environment
End Interface

' SolidEdgeFramework.Environment
<ComImport(),  _
 Guid("024091D0-2BDB-11CE-8E45-08003601BBD5"),  _
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),  _
 TypeIdentifier()>  _
Public Interface Environment

    ''' <summary>
    ''' Command bars are reached per environment, which is why the removal program looks the group
    ''' up once for each environment name.
    ''' </summary>
    <DispId(8)>  _
    ReadOnly Property CommandBars() As <MarshalAs(UnmanagedType.Interface)> SolidEdgeFramework.CommandBars

End Interface

' SolidEdgeFramework.CommandBars
<ComImport(),  _
 Guid("1D3DA501-9BFF-11D1-BA96-080036230602"),  _
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),  _
 DefaultMember("Item"),  _
 TypeIdentifier()>  _
Public Interface CommandBars
    Inherits System.Collections.IEnumerable
    <PreserveSig(), DispId(0)>  _
    Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> ByVal Index As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgeFramework.CommandBar
End Interface

' SolidEdgeFramework.CommandBar
<ComImport(),  _
 Guid("1D3DA502-9BFF-11D1-BA96-080036230602"),  _
 InterfaceType(ComInterfaceType.InterfaceIsIDispatch),  _
 TypeIdentifier()>  _
Public Interface CommandBar

    <DispId(14)>  _
    Property Visible() As Boolean

    <PreserveSig(), DispId(16)>  _
    Sub Delete()
End Interface

End Namespace
