Namespace SolidEdgeConstants

    ''' <summary>
    ''' The Type of a Solid Edge object, as CarLine tests it (the same values as
    ''' SolidEdgeFramework.ObjectType).
    ''' </summary>
    Public Enum ObjectType As Integer
        igDrawingView = 1298446368
        igLine2d = 760091584
    End Enum

End Namespace
