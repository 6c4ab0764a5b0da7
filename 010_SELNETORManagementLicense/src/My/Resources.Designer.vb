Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The licence dialog's messages, from My/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SELNETOR.Management.License.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property MSG_NULLSERIAL() As String
            Get
                Return ResourceManager.GetString("MSG_NULLSERIAL")
            End Get
        End Property

        Friend ReadOnly Property MSG_VERSION() As String
            Get
                Return ResourceManager.GetString("MSG_VERSION")
            End Get
        End Property

        Friend ReadOnly Property MSG_FAILED() As String
            Get
                Return ResourceManager.GetString("MSG_FAILED")
            End Get
        End Property

        Friend ReadOnly Property MSG_EXPIRED() As String
            Get
                Return ResourceManager.GetString("MSG_EXPIRED")
            End Get
        End Property
    End Module
End Namespace
