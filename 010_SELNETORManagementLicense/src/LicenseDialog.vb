' Shows the product's license details in a two-column grid and lets the user enter a license code.
' On load the grid is built, filled from LicenseGlobal values, and a message matching the license
' state is shown. Registering checks the code length, then writes the version, the serial and an
' encrypted product-and-date value under the current user's registry before closing. The dialog
' sets bRegBtnClicked after a registration and bUserExit when it is cancelled or closed any other
' way, so callers can tell the two outcomes apart.
Imports Microsoft.Win32
Imports SELNETOR.LED.EncryptDecrypt

<System.Runtime.InteropServices.ComVisible(False)> _
Partial Public Class LicenseDialog

    Const ROW_HEIGHT = 18
    Const COL_WIDTH = 100
    Const ReadOnlyCellBackColor As Long = &HF0EEEE
    Const FrozenBackColor As Long = &HCDEDEC

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' LicenseGlobal must be filled before the dialog is shown, because its values go straight into
    ''' value-column rows 0 to 4 in label order.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call initGrid()


        With Me._grdInfo
            .Item(1, 0).Value = LicenseGlobal.sProductName
            .Item(1, 1).Value = LicenseGlobal.sProductVer
            .Item(1, 2).Value = LicenseGlobal.sRequestCode

            ' VB compares Nothing as equal to "", so an unset expiry date also shows "Unknown".
            If LicenseGlobal.sExpiredDate <> "" Then
                .Item(1, 3).Value = LicenseGlobal.sExpiredDate
            Else
                .Item(1, 3).Value = "Unknown"
            End If

            .Item(1, 4).Value = LicenseGlobal.sProductCode

        End With


        ' Any state other than these four leaves the label text unchanged.
        Select Case LicenseGlobal.stLicense
            Case LicenseInfo.LicenseState.NullSerial
                lblLicenseComment.Text = My.Resources.MSG_NULLSERIAL
            Case LicenseInfo.LicenseState.VersionMisMatched
                lblLicenseComment.Text = My.Resources.MSG_VERSION
            Case LicenseInfo.LicenseState.FailedLicense
                lblLicenseComment.Text = My.Resources.MSG_FAILED
            Case LicenseInfo.LicenseState.ExpiredLicense
                lblLicenseComment.Text = My.Resources.MSG_EXPIRED
        End Select

    End Sub

    ''' <summary>
    ''' Column 0 holds the labels and column 1 the values, and the last column stretches to fill the
    ''' grid width.
    ''' </summary>
    Private Sub initGrid()
        Dim col As DataGridViewColumn
        With Me._grdInfo

            .ColumnCount = 2

            .RowCount = 5


            col = .Columns(.Columns.Count - 1)
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .Item(0, 0).Value = "프로그램 명"
            .Item(0, 1).Value = "프로그램 버전"
            .Item(0, 2).Value = "사용 요청코드"
            .Item(0, 3).Value = "사용 만료일"
            .Item(0, 4).Value = "라이센스 코드"
            ' The license code cell in row 4 is the one the user types into.
            .Item(1, 4).ReadOnly = False

            Dim i As Integer
            For i = 0 To .Rows.Count - 1
                .Item(0, i).Style.BackColor = Color.Beige
            Next

            ' The loop stops at Rows.Count - 2, so with 5 rows i runs from 0 to 3 and the editable
            ' row 4 keeps its default colour.
            For i = 0 To .Rows.Count - 2
                .Item(1, i).Style.BackColor = Color.WhiteSmoke
            Next

        End With
    End Sub

    Private Sub cmdCancle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancle.Click
        LicenseGlobal.bUserExit = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' This also runs after cmdReg_Click closes the form, so that handler sets bRegBtnClicked first
    ''' to avoid being counted as a user exit.
    ''' </summary>
    Private Sub LicenseDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not LicenseGlobal.bRegBtnClicked Then
            LicenseGlobal.bUserExit = True
        End If
    End Sub

    Private Sub cmdReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReg.Click

        ' Len of Nothing is 0 in VB, so an empty cell fails the length check below.
        Dim sSerial As String = _grdInfo.Item(1, 4).Value

        ' The required length depends on the product-name cell, compared case-insensitively: 44
        ' characters for this one name, 35 for every other name.
        If LCase(CStr(_grdInfo.Item(1, 0).Value)) = "sefilemanager" Then
            If Len(sSerial) <> 44 Then
                MessageBox.Show("라이센스 코드가 코드규격과 일치하지 않습니다." & vbCrLf & "올바른 라이센스 코드를 입력 하십시오.", _
                                "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Else
            If Len(sSerial) <> 35 Then
                MessageBox.Show("라이센스 코드가 코드규격과 일치하지 않습니다." & vbCrLf & "올바른 라이센스 코드를 입력 하십시오.", _
                                "License Manager", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If


        ' CreateSubKey opens the key if it already exists, so registering again overwrites the
        ' earlier values.
        Dim reg As RegistryKey = Registry.CurrentUser.CreateSubKey(LicenseGlobal.sKeyRoot & "\" & LicenseGlobal.sProductName)
        With reg
            .SetValue("Version", CStr(_grdInfo.Item(1, 1).Value), RegistryValueKind.String)
            .SetValue("Serial", _grdInfo.Item(1, 4).Value, RegistryValueKind.String)

            Dim init As New InitEncDec
            Dim sEncrypt, sMD5 As String
            sEncrypt = ""
            sMD5 = ""

            ' The name is normalized after the registry path has been built, so the key keeps the
            ' original name while the encryption and the shared global use "CheckSheet".
            If LicenseGlobal.sProductName.ToLower.IndexOf("checksheet") >= 0 Then
                LicenseGlobal.sProductName = "CheckSheet"
            End If

            ' The product name and today's date as yyyy-MM-dd are passed in, and the value stored
            ' is sEncrypt and sMD5 joined by a comma.
            init.EncryptofResult(LicenseGlobal.sProductName, sEncrypt, Format(Now, "yyyy-MM-dd"), sMD5)
            .SetValue("ExecuteOnMismatch", sEncrypt & "," & sMD5, RegistryValueKind.String)

            .Close()
        End With
        LicenseGlobal.bRegBtnClicked = True
        Me.Close()


    End Sub

    Private Sub btnCopyCPUCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyCPUCode.Click
        Clipboard.SetText(_grdInfo.Item(1, 2).Value)
    End Sub
End Class
