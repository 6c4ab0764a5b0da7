Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework

''' <summary>
''' The attribute sets of an object (a feature, a coordinate system, ...), by name.
''' </summary>
<ComImport(), _
System.Reflection.DefaultMember("Item"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
Guid("89694166-9634-11D3-A3FE-0004AC969602")> _
Public Interface AttributeSets
  Inherits System.Collections.IEnumerable

  ''' <summary>
  ''' Number of attribute sets the owning object holds.
  ''' </summary>
  ReadOnly Property Count() As Integer

  ''' <summary>
  ''' Index is marshalled as a VARIANT, so a set name such as "MCP" can be passed, as the tests do.
  ''' </summary>
  Function Item(<[In](), MarshalAs(UnmanagedType.Struct)> Index As Object) As <MarshalAs(UnmanagedType.Interface)> SolidEdgeFramework.AttributeSet

  ''' <summary>
  ''' Creates a set named SetName and returns it, ready for attributes to be added.
  ''' </summary>
  Function Add(<[In](), MarshalAs(UnmanagedType.BStr)> SetName As String) As <MarshalAs(UnmanagedType.Interface)> SolidEdgeFramework.AttributeSet

  Sub Remove(<[In](), MarshalAs(UnmanagedType.BStr)> SetName As String)

End Interface

End Namespace
