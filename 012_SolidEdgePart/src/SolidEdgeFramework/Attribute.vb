Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework

''' <summary>
''' Declares no members, so it can only be held and passed on.
''' </summary>
<ComImport(), _
Guid("89694165-9634-11D3-A3FE-0004AC969602"), _
InterfaceType(ComInterfaceType.InterfaceIsIDispatch), _
TypeIdentifier()> _
Public Interface Attribute

End Interface

End Namespace
