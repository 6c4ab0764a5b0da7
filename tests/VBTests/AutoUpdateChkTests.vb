Imports System.Windows.Forms
Imports Microsoft.Win32
Imports SELNETOR.AutoUpdateChk
Imports Xunit

''' <summary>
''' Runs the update check against a local web server that stands in for the vendor's. The installed
''' version comes from the uninstall key and the last-asked date from LimitUpdateData. xUnit makes a
''' new instance for each test, so the constructor and Dispose bracket every test.
''' </summary>
Public Class AutoUpdateChkTests
    Implements IDisposable

    Private Const Uninstall As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\Smart2DJIGSymbolTest"
    Private Const Limit As String = "TELREVIK\LicenseManager\Smart2DJIGSymbol"
    Private ReadOnly www As String = IO.Path.Combine(IO.Path.GetTempPath(), "update-server-test")
    Private server As Process

    Public Sub New()
        ' This machine's setting: the vendor's host names lead here.
        If Not IO.File.ReadAllText("/etc/hosts").Contains("vendor.example") Then
            ' The line is appended only when it is missing, so repeated runs do not pile up
            ' duplicate entries.
            IO.File.AppendAllText("/etc/hosts", "127.0.0.1 vendor.example www.vendor.example" & vbLf)
        End If
        IO.Directory.CreateDirectory(IO.Path.Combine(www, "products", "ST6"))
        ' The server offers 2.0.0 against the 1.5.0 installed below, so a first check finds a
        ' newer version.
        IO.File.WriteAllText(IO.Path.Combine(www, "products", "ST6", "version.txt"), "Smart2D&JIGSymbol:2.0.0")
        Dim installed As RegistryKey = Registry.LocalMachine.CreateSubKey(Uninstall)
        installed.SetValue("DisplayName", "Smart2D&JIGSymbol")
        installed.SetValue("DisplayVersion", "1.5.0")
        ' Clearing the last-asked date makes each test start as if the user was never asked. False
        ' keeps a missing value from throwing.
        Registry.ClassesRoot.CreateSubKey(Limit).DeleteValue("LimitUpdateData", False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopServer()
        ' False lets Dispose succeed when a key is already gone.
        Registry.LocalMachine.DeleteSubKeyTree(Uninstall, False)
        Registry.ClassesRoot.DeleteSubKeyTree(Limit, False)
    End Sub

    Private Sub StartServer()
        Dim script As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "update_server.py")
        ' Both paths are quoted in case they hold spaces. The script is given the served folder
        ' and port 80.
        server = Process.Start(New ProcessStartInfo("python3", """" & script & """ """ & www & """ 80") With {.UseShellExecute = False})
        ' Polls up to 50 times, 100 ms apart (about 5 s), until a connection succeeds. If none
        ' does, the loop ends and the test runs on.
        For i As Integer = 1 To 50
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", 80)
                    Return
                End Using
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Private Sub StopServer()
        ' Waiting for the exit frees the port before the next test starts its own server.
        ' ServerDown never starts one, so server is Nothing there.
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill() : server.WaitForExit()
        server = Nothing
    End Sub

    ''' <summary>Runs the check as Form1 does; answers any question No and returns how many were asked.</summary>
    Private Function CheckAnsweringNo() As Integer
        Dim asked As Integer = 0
        RunWithUser(Sub() Call New CheckingUpdate().UpdateChking(True),
                    Sub(form)
                        ' Non-message windows give Nothing and are not counted.
                        If CloseMessageBox(form, DialogResult.No) IsNot Nothing Then asked += 1
                    End Sub)
        Return asked
    End Function

    <Fact>
    Public Sub AsksOnceForANewerVersionThenWaitsAWeek()
        StartServer()
        Assert.Equal(1, CheckAnsweringNo())
        ' Asking writes today's date. The second check on the same day therefore asks nothing.
        Assert.Equal(Format(Now, "yyyy-MM-dd"), Registry.ClassesRoot.OpenSubKey(Limit).GetValue("LimitUpdateData"))
        Assert.Equal(0, CheckAnsweringNo())

        ' An older (or equal) version on the server asks nothing, even with the week over.
        Registry.ClassesRoot.OpenSubKey(Limit, True).SetValue("LimitUpdateData", Format(Now.AddDays(-8), "yyyy-MM-dd"))
        IO.File.WriteAllText(IO.Path.Combine(www, "products", "ST6", "version.txt"), "Smart2D&JIGSymbol:1.5.0")
        Assert.Equal(0, CheckAnsweringNo())

        ' Versions are numbers: 1.10 is newer than 1.9.
        Registry.LocalMachine.OpenSubKey(Uninstall, True).SetValue("DisplayVersion", "1.9.0")
        ' Compared as text, "1.10.0" would sort before "1.9.0", so a single question here shows
        ' the parts are compared as numbers.
        IO.File.WriteAllText(IO.Path.Combine(www, "products", "ST6", "version.txt"), "Smart2D&JIGSymbol:1.10.0")
        Assert.Equal(1, CheckAnsweringNo())
    End Sub

    <Fact>
    Public Sub ServerDownAsksNothingAndWritesNothing()
        ' The server was never started, so the check cannot connect. The date value stays absent,
        ' as the constructor left it.
        Assert.Equal(0, CheckAnsweringNo())
        Assert.Null(Registry.ClassesRoot.OpenSubKey(Limit).GetValue("LimitUpdateData"))
    End Sub
End Class
