Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        ''' <summary>
        ''' Hands back the shared MySettings.Default, so every My.Settings caller works on one
        ''' settings object.
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.SELNETOR.AutoUpdateChk.My.MySettings
            Get
                Return Global.SELNETOR.AutoUpdateChk.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
