' Value-type codes for attribute data, passed as plain integers, so the numbers must not be
' renumbered.
Imports System.Runtime.InteropServices

Namespace SolidEdgeFramework

Public Enum AttributeTypeConstants

  seBoolean = 11
  seByte = 16
  seByteArray = 8209
  seCurrency = 6
  seDate = 7
  seDouble = 5
  seInteger = 2
  seLong = 3
  seSingle = 4
  seStringANSI = 8
  seStringUnicode = 64

End Enum

End Namespace
