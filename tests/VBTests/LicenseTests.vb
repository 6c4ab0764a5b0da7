Imports System.Windows.Forms
Imports Microsoft.Win32
Imports SELNETOR.Management.License
Imports Xunit

''' <summary>
''' Drives the library's licence check against per-user registry keys under Root and answers its
''' LicenseDialog through RunWithUser. Every product key a test creates is listed in products and
''' removed in Dispose.
''' </summary>
Public Class LicenseTests
    Implements IDisposable

    Private Const Root As String = "SYVODEX\LicenseManager\"
    Private ReadOnly products As New List(Of String)

    Private Function Product(ByVal name As String, ByVal serial As String, ByVal version As String) As String
        products.Add(name)
        ' Deleting any earlier key first means each product starts with only the values given. A
        ' Nothing serial or version leaves that value absent.
        Registry.CurrentUser.DeleteSubKeyTree(Root & name, False)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey(Root & name)
        If serial IsNot Nothing Then key.SetValue("Serial", serial)
        If version IsNot Nothing Then key.SetValue("Version", version)
        key.Close()
        Return name
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name As String In products
            Registry.CurrentUser.DeleteSubKeyTree(Root & name, False)
        Next
    End Sub

    ''' <summary>Runs the check, reads the dialog's message and cancels it as the user would.</summary>
    Private Function Check(ByVal name As String, ByRef message As String, Optional ByRef edition As LicenseInfo.FileMangerProduct = LicenseInfo.FileMangerProduct.STD) As LicenseInfo.LicenseState
        ' The lambdas assign these locals, which are then copied to the ByRef parameters, because
        ' a VB lambda cannot use a ByRef parameter.
        Dim state As LicenseInfo.LicenseState
        Dim shown As String = Nothing
        Dim type As LicenseInfo.FileMangerProduct
        RunWithUser(Sub() state = New LicenseInfo().GetLicenseState(name, 1, "1234-5678-9ABC-DEF0", False, type),
                    Sub(form)
                        ' RunWithUser marks every window as handled before calling this step, so a
                        ' window ignored here is not offered again.
                        If form.Name <> "LicenseDialog" Then Return
                        shown = Find(Of Label)(form, "lblLicenseComment").Text
                        ' Cancelling closes the modal dialog so that GetLicenseState can return.
                        Find(Of Button)(form, "cmdCancle").PerformClick()
                    End Sub)
        message = shown
        edition = type
        Return state
    End Function

    Private Shared Function Msg(ByVal name As String) As String
        ' Expected texts come from the library's own resources, so the assertions follow its
        ' resource file instead of repeating the wording.
        Return New Resources.ResourceManager("SELNETOR.Management.License.Resources", GetType(LicenseInfo).Assembly).GetString(name)
    End Function

    ''' <summary>
    ''' Four 8-digit hex parts, 35 characters, the length the dialog accepts in the registration
    ''' test, though the serial matches no machine.
    ''' </summary>
    Private Const WrongSerial As String = "00112233-44556677-8899AABB-CCDDEEFF"

    <Fact>
    Public Sub RefusesWhatIsNotAValidLicence()
        Dim message As String = Nothing
        Assert.Equal(LicenseInfo.LicenseState.FailedLicense, Check(Product("LicTestNone", Nothing, Nothing), message))
        Assert.Equal(Msg("MSG_FAILED"), message)

        ' A well-formed serial from another machine fails as well.
        Assert.Equal(LicenseInfo.LicenseState.FailedLicense, Check(Product("LicTestForeign", WrongSerial, "1"), message))
        Assert.Equal(Msg("MSG_FAILED"), message)

        ' With version "2" instead of "1", the same serial is reported as a version mismatch
        ' rather than a failure.
        Assert.Equal(LicenseInfo.LicenseState.VersionMisMatched, Check(Product("LicTestVersion", WrongSerial, "2"), message))
        Assert.Equal(Msg("MSG_VERSION"), message)

        Dim edition As LicenseInfo.FileMangerProduct
        ' Five parts: the middle one names the edition ("1C1E1B0D" is PRO); the rest still has to match this machine.
        Assert.Equal(LicenseInfo.LicenseState.FailedLicense, Check(Product("SEFileManager", "00112233-44556677-1C1E1B0D-8899AABB-CCDDEEFF", "1"), message, edition))
        ' The edition is read from the serial even though the licence itself fails.
        Assert.Equal(LicenseInfo.FileMangerProduct.PRO, edition)
        ' This rewrites the same key with four parts. Listing the name twice is harmless, because
        ' deletion ignores missing keys.
        Product("SEFileManager", "00112233-44556677-8899AABB-CCDDEEFF", "1")
        Assert.Equal(LicenseInfo.LicenseState.FailedLicense, Check("SEFileManager", message))
        Assert.Equal(LicenseInfo.LicenseState.FailedLicense, Check(Product("LicTestFiveParts", "00112233-44556677-1C1E1B0D-8899AABB-CCDDEEFF", "1"), message))
        ' The states that let a program run are the valid licence alone.
        Assert.Equal(LicenseInfo.LicenseState.LicenseOK, LicenseInfo.LicenseState.TRUE_USER)
        Assert.Equal(LicenseInfo.LicenseState.LicenseOK, LicenseInfo.LicenseState.Demo)
    End Sub

    <Fact>
    Public Sub LastRunRecordMustExistAndNotLieInTheFuture()
        Dim info As New LicenseInfo()
        Dim name As String = Product("LicTestRecord", Nothing, Nothing)
        Dim message As String = Nothing
        ' Runs the full check once on this instance, cancelling its dialog, before the private
        ' record check is called.
        RunWithUser(Sub() info.GetLicenseState(name, 1, "0", False, Nothing), Sub(form) If form.Name = "LicenseDialog" Then Find(Of Button)(form, "cmdCancle").PerformClick())
        Dim recordCheck = GetType(LicenseInfo).GetMethod("getExpiredLicenseDateCheck", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim args As Object() = {""}
        ' With no ExecuteOnMismatch record yet, the check gives False.
        Assert.False(CBool(recordCheck.Invoke(info, args)))

        Dim enc As New SELNETOR.LED.EncryptDecrypt.InitEncDec()
        Dim part1 As String = "", part2 As String = ""
        ' The date is encrypted with the product name into two parts, which are stored joined by a
        ' comma.
        enc.EncryptofResult(name, part1, Format(Now.AddDays(3), "yyyy-MM-dd"), part2)
        Registry.CurrentUser.CreateSubKey(Root & name).SetValue("ExecuteOnMismatch", part1 & "," & part2)
        ' A record three days ahead lies in the future, so the check gives False.
        Assert.False(CBool(recordCheck.Invoke(info, args)))

        enc.EncryptofResult(name, part1, Format(Now.AddDays(-1), "yyyy-MM-dd"), part2)
        Registry.CurrentUser.CreateSubKey(Root & name).SetValue("ExecuteOnMismatch", part1 & "," & part2)
        ' A record from yesterday passes.
        Assert.True(CBool(recordCheck.Invoke(info, args)))
    End Sub

    <Fact>
    Public Sub DialogRegistersOnlyASerialOfTheRightLength()
        Dim name As String = Product("LicTestRegister", Nothing, Nothing)
        Dim refusal As String = Nothing
        ' "unset" tells a step that never ran apart from a value that was read as Nothing.
        Dim serialAfterRefusal As Object = "unset"
        Dim dialogs As Integer = 0
        RunWithUser(Sub() Call New LicenseInfo().GetLicenseState(name, 1, "0", False, Nothing),
                    Sub(form)
                        ' Message boxes are answered OK and their text is kept. They open while
                        ' the Register click below is still running, and RunWithUser can still
                        ' reach them because the step runs on the dialog's message loop.
                        Dim text As String = CloseMessageBox(form)
                        If text IsNot Nothing Then
                            refusal = text
                            Return
                        End If
                        If form.Name <> "LicenseDialog" Then Return
                        dialogs += 1
                        Dim grid As DataGridView = Find(Of DataGridView)(form, "_grdInfo")
                        If dialogs = 1 Then
                            ' Column 1, row 4 holds the serial. This 9-character value is refused
                            ' with a message box.
                            grid(1, 4).Value = "1234-5678"
                            Find(Of Button)(form, "cmdReg").PerformClick()
                            ' Read between the two clicks, this shows that the refusal stored
                            ' nothing.
                            serialAfterRefusal = Registry.CurrentUser.OpenSubKey(Root & name).GetValue("Serial")
                            grid(1, 4).Value = WrongSerial
                            ' The 35-character serial is written with version "1" and today's
                            ' encrypted date, then the check runs again and opens a second dialog.
                            Find(Of Button)(form, "cmdReg").PerformClick()
                        Else
                            ' The second dialog is cancelled so that the outer call can return.
                            Find(Of Button)(form, "cmdCancle").PerformClick()
                        End If
                    End Sub)
        Assert.Contains("라이센스 코드가 코드규격과 일치하지 않습니다.", refusal)
        Assert.Null(serialAfterRefusal)
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(Root & name)
        Assert.Equal(WrongSerial, key.GetValue("Serial"))
        Assert.Equal("1", key.GetValue("Version"))
        Dim record As String() = CStr(key.GetValue("ExecuteOnMismatch")).Split(","c)
        Dim plain As String = ""
        Dim enc As New SELNETOR.LED.EncryptDecrypt.InitEncDec()
        ' Decrypting the two parts with the product name must give back today's date.
        enc.DecryptofResult(name, record(0), record(1), plain)
        Assert.Equal(Format(Now, "yyyy-MM-dd"), plain)
        ' Registering runs the check again: a second dialog, since this serial isn't this machine's.
        Assert.Equal(2, dialogs)
    End Sub
    <Fact>
    Public Sub ProductLimitManagerAcceptsOnlyWhatTheCheckAccepts()
        Product("LicTestLimit", WrongSerial, "1")
        ' The value starts as True, so a False result proves the call ran and refused the licence.
        Dim registered As Boolean = True
        RunWithUser(Sub() registered = SELNETOR.LED.EncryptDecrypt.ProductLimitManager.GetInstance().IsRegisteredLicense("LicTestLimit"),
                    Sub(form) If form.Name = "LicenseDialog" Then Find(Of Button)(form, "cmdCancle").PerformClick())
        Assert.False(registered)
    End Sub
End Class
