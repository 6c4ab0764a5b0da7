' Checks whether a newer release is posted on the vendor server than the one installed on this
' machine, and if so offers to open the vendor website. UpdateChking reads the server version from
' a text file of the form name:version and the installed version from the Windows Uninstall
' registry entries, then compares the two. A date stored under HKEY_CLASSES_ROOT hides the prompt
' for a week after the user answers No. A separate helper downloads a setup executable to the temp
' folder and opens that folder in Explorer.
Imports System.Windows.Forms

Public Class CheckingUpdate
    ''' <summary>
    ''' Read whole by getServerVersion, and used as the prefix of the download address in
    ''' setServerSmart2DJigSymbolSetupFile.
    ''' </summary>
    Public Const PRODUCTSETUPPATH As String = "http://www.vendor.example/products/ST6/version.txt"


    ''' <summary>
    ''' closeExe becomes True only when the update dialog was shown and answered. It is False when
    ''' the server is unreachable, no installed version is found, the server version is not newer,
    ''' or the prompt is hidden.
    ''' </summary>
    Public Sub UpdateChking(ByRef closeExe As Boolean)

        Dim resProductName As String = ""
        Dim updatelist As String = ""
        Dim serverVersion As String
        Dim clientVersion As String


        serverVersion = getServerVersion(resProductName, updatelist)
        clientVersion = getLocalRegstryInSmart2DJigSymbolVersion()

        ' An empty server version covers a failed ping, a failed request and a reply that could
        ' not be parsed.
        If serverVersion = "" Then
            closeExe = False
            Return
        End If
        ' An Uninstall entry without DisplayVersion yields Nothing, which VB compares as equal to
        ' "", so no prompt appears.
        If clientVersion <> "" Then
            ' Both versions are compared as version numbers, so 1.10 is newer than 1.9.
            If New Version(serverVersion) > New Version(clientVersion) Then
                Dim msg As String = ""
                Dim canShow As Boolean = False
                ' canShow starts False, so a registry read error keeps the dialog hidden.
                getLimitedExpirdData(canShow)

                If canShow Then
                    msg = "Smart2D & JIGSymbol의 업데이트 버전이 서버에 등록 되었습니다." & vbCrLf
                    msg = msg & "샘플소프트 홈페이지에서 업데이트된 프로그램을 설치하세요." & vbCrLf
                    msg = msg & "[Yes : 홈페이지로 이동]" & vbCrLf
                    msg = msg & "[No : 일주일동안 업데이트창 숨김]"
                    Dim dr As DialogResult = MessageBox.Show(msg, "Smart2DJigSymbol 업데이트",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Information)

                    If dr = Windows.Forms.DialogResult.Yes Then
                        Shell("explorer.exe http://www.vendor.example")
                        closeExe = True
                        Return
                    Else
                        ' The saved value has no time part and counts from midnight, so a date
                        ' saved on a Monday hides the dialog until the following Monday.
                        setLimitedExpirdData()
                        closeExe = True
                        Return
                    End If
                End If
            End If
        End If
        closeExe = False
    End Sub

    ''' <summary>
    ''' The form is shown and DoEvents lets it paint before the synchronous DownloadFile call blocks
    ''' the UI thread.
    ''' </summary>
    Private Sub setServerSmart2DJigSymbolSetupFile(ByVal filename As String)
        Dim wclient As System.Net.WebClient = New System.Net.WebClient

        Dim frm1 As New Form1
        frm1.Show()
        System.GC.Collect()
        System.Windows.Forms.Application.DoEvents()

        wclient.DownloadFile(PRODUCTSETUPPATH + filename + ".exe", System.IO.Path.GetTempPath() + filename + ".exe")
        frm1.Close()
        Shell("explorer.exe " & System.IO.Path.GetTempPath())

    End Sub

    ''' <summary>
    ''' Sets canShow to True when no date is stored or the stored date is more than seven days old;
    ''' leaves it unchanged on any error.
    ''' </summary>
    Private Sub getLimitedExpirdData(ByRef canShow As Boolean)
        Try

            Dim rootkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
            Dim subkey As Microsoft.Win32.RegistryKey = rootkey.OpenSubKey("TELREVIK\LicenseManager\Smart2DJIGSymbol")

            Dim expirdt As String = CType(subkey.GetValue("LimitUpdateData"), String)

            If expirdt Is Nothing Then
                canShow = True
            Else
                ' The text is parsed as a date and is expected in the yyyy-MM-dd form that
                ' setLimitedExpirdData writes.
                Dim regexpire As Date = CType(expirdt, Date)

                ' For example, with a stored date of day 1, the value is day 1 plus seven days, so
                ' the dialog shows again once Now passes midnight of day 8.
                If Now > regexpire.AddDays(7) Then
                    canShow = True
                Else
                    canShow = False
                End If
            End If

            subkey.Close()
            rootkey.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub setLimitedExpirdData()

        Try

            Dim rootkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
            ' The key is opened writable so SetValue is allowed. If the key is missing or cannot
            ' be written, the error is swallowed and the dialog reappears on the next run.
            Dim subkey As Microsoft.Win32.RegistryKey = rootkey.OpenSubKey("TELREVIK\LicenseManager\Smart2DJIGSymbol", True)

            subkey.SetValue("LimitUpdateData", Format(Now, "yyyy-MM-dd"))

            subkey.Close()
            rootkey.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the part after the colon, or "" on any failure. resProductName receives the name and
    ''' updatelist receives the same version text.
    ''' </summary>
    Private Function getServerVersion(ByRef resProductName As String, ByRef updatelist As String) _
        As String

        Try

            ' The one-second ping lets offline machines return quickly.
            If My.Computer.Network.Ping("vendor.example", 1000) = False Then
                Return ""
            End If
            Dim request As System.Net.WebRequest =
                System.Net.WebRequest.Create(PRODUCTSETUPPATH)
            Dim response As System.Net.WebResponse
            Try
                ' This probe only detects HTTP errors such as a missing file before the content is
                ' read, and its response is closed unused.
                response = request.GetResponse()
            Catch ex As Net.WebException
                Return ""
            End Try
            response.Close()

            Dim client As New System.Net.WebClient
            Dim reader As New IO.StreamReader(
                client.OpenRead(PRODUCTSETUPPATH), System.Text.Encoding.Default)

            Dim readstr As String = reader.ReadToEnd().Trim()
            reader.Close()
            ' For example, "Name:1.2.3" gives parts(0) = "Name" and parts(1) = "1.2.3". Text
            ' without a colon throws on parts(1), and the outer Catch then returns "".
            Dim parts() As String = readstr.Split(":"c)


            resProductName = parts(0)
            updatelist = parts(1)

            Return parts(1)

        Catch ex As Exception

                Return ""
        End Try

    End Function


    ''' <summary>
    ''' Returns the DisplayVersion of the first Uninstall entry whose DisplayName contains
    ''' "smart2d&amp;jigsymbol" in any letter case, or "" if none matches.
    ''' </summary>
    Private Function getLocalRegstryInSmart2DJigSymbolVersion() As String
        Dim regChkValue As String = ""


        Try
            Dim localMachine As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
            Dim wow64Registry As Microsoft.Win32.RegistryKey = Nothing

            Try
                ' Wow6432Node exists on 64-bit Windows, where 32-bit installers register their
                ' Uninstall entries.
                wow64Registry = localMachine.OpenSubKey("SOFTWARE\Wow6432Node")
            Catch ex As Exception
            End Try

            Dim subkey As Microsoft.Win32.RegistryKey
            If wow64Registry Is Nothing Then
                subkey =
                    localMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall")
            Else
                subkey =
                    localMachine.OpenSubKey(
                        "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall")
            End If
            ' A missing Uninstall key leaves subkey as Nothing, so this line throws and the catch
            ' below reports the error.
            Dim names() As String = subkey.GetSubKeyNames()

            Dim i As Integer
            For i = 0 To names.Length - 1
                Dim productKey As Microsoft.Win32.RegistryKey = subkey.OpenSubKey(names(i))
                Dim displayName As String = CType(productKey.GetValue("DisplayName"), String)
                If displayName IsNot Nothing Then
                    If displayName.ToLower.Contains("smart2d&jigsymbol") Then
                        regChkValue = CType(productKey.GetValue("DisplayVersion"), String)
                        productKey.Close()
                        Exit For
                    End If
                End If
                productKey.Close()
            Next
            subkey.Close()
            If wow64Registry IsNot Nothing Then wow64Registry.Close()
        Catch ex As Exception
            ' Any error is shown to the user, and the value found so far, usually "", is returned.
            MessageBox.Show("111-2" & ex.Message)
        End Try

        Return regChkValue
    End Function


End Class
