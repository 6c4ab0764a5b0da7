Namespace Global.SELNETOR.LED.EncryptDecrypt

    ''' <summary>
    ''' The licence check for the programs that ask by a licence id: one instance, which runs the
    ''' suite's LicenseInfo check (the same registry record, and the same dialog to register a
    ''' serial) with the id as product name and key, version 1.
    ''' </summary>
    Public NotInheritable Class ProductLimitManager
        Private Shared ReadOnly instance As New ProductLimitManager()

        Private Sub New()
        End Sub

        Public Shared Function GetInstance() As ProductLimitManager
            Return instance
        End Function

        ''' <summary>True only when the stored licence for this id is valid.</summary>
        Public Function IsRegisteredLicense(ByVal licenseId As String) As Boolean
            Dim fileManagerType As SELNETOR.Management.License.LicenseInfo.FileMangerProduct
            Dim state As SELNETOR.Management.License.LicenseInfo.LicenseState = New SELNETOR.Management.License.LicenseInfo().GetLicenseState(licenseId, 1, licenseId, False, fileManagerType)
            Return state = SELNETOR.Management.License.LicenseInfo.LicenseState.LicenseOK
        End Function
    End Class

End Namespace
