' Drives the main CarLine window: startup checks, tab switching, option controls and the drop-down
' picker. On load it checks the license, attaches to a running Solid Edge session, requires an
' active Draft document and checks its version, then loads and applies options before starting the
' Solid Edge command. The startup steps use `End` to quit the process when a check fails. The rest
' of the code is UI glue: tab picture boxes swap images, panels are shown one at a time, and the
' extend-step buttons set `ModCommon.ProcessStep`, which drives the next mouse action.
' `MessageFilter.Register` and `Revoke` are called in pairs around work that pumps messages or
' opens the modal drop-down.
Imports System.Runtime.InteropServices
Imports CarLine.ModCommon
Imports SolidEdgeFramework
Imports Application = System.Windows.Forms.Application
Imports SolidEdgeDraft
Imports SELNETOR.Windows

Imports Microsoft.Win32

Namespace CarLine
Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form

#Region " 변수 선언 "

	'--- 마우스 이벤트 처리용: SECommand, SEMouse, objDocEvents (FrmMain_Event.vb)

	'--- CarLine Option Drop down Window
	Private WithEvents DropDownWindow As FrmDropDown

	'Start to pan
	Public MouseClickPan As Boolean = False
	''' <summary>
	''' Pan settings kept as public fields so other parts of the form can read them.
	''' </summary>
	Public m_PanMinHeight As Double = 0.0#
	Public m_PanMinWidth As Double = 0.0#
	Public m_offset_value As String = ""

	Private _topMost As Boolean = False

	'라인 제한 옵션에 사용
	Public m_cmdExtend(2) As CheckBox


	''' <summary>
	''' Index of the selected tab, 0 to 4, in the same order `selectChangePictureBox` and
	''' `PanelInit` use; the MouseLeave handlers read it to decide which image to restore.
	''' </summary>
	Private pb_SelIndex As Integer = 0
	Private b_initForm As Boolean = False
#End Region

#Region "Licensing"

	''' <summary>
	''' Reads the license data and state through the SELNETOR license API and quits the process
	''' unless the state is `TRUE_USER`. It also stores the expiry date in `limitDate` and the
	''' current time in `nowDate`, which `Display_ExpirationDate` reads later.
	''' </summary>
	Private Sub LicenseChecking()
		Dim licenseInfo As New SELNETOR.Management.License.LicenseInfo
		Dim objLicData As SELNETOR.Management.License.LicenseInfo.LicenseData = Nothing

		Dim licState As SELNETOR.Management.License.LicenseInfo.LicenseState

		Dim FileMangerProduct As SELNETOR.Management.License.LicenseInfo.FileMangerProduct = SELNETOR.Management.License.LicenseInfo.FileMangerProduct.PRO

		Dim pImgFold As String = System.AppDomain.CurrentDomain.BaseDirectory
		' The product key, title and version are overwritten here only when the install folder
		' path, compared in lower case, does not contain the given folder name.
		If pImgFold.ToLower.Contains("smart2d&jigsymbol") = False Then
			ProductKey = "XXXX-XXXX-XXXX-XXXX"
			ProductTitle = "YCD_Utility"
			ProductVer = 1
		End If
		Try
			' The `objLicData` fields are passed as arguments, and `ExpiredDate` is read back from
			' that structure once this call returns.
			licenseInfo.GetLicenseData(ProductTitle, ProductVer, _
			  ProductKey, objLicData.ExpiredDate, objLicData.RequestCode, _
			  objLicData.ProductCode, objLicData.FileManagerType)

			licState = licenseInfo.GetLicenseState(ProductTitle, ProductVer, _
			  ProductKey, False, FileMangerProduct)

		Catch ex As Exception
			' Any failure while reading the license shows this message and ends the process; a
			' state other than `TRUE_USER` ends it without a message.
			MessageBox.Show("라이센스 확인 후 다시 실행해 주십시오.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End
		End Try
		If licState <> SELNETOR.Management.License.LicenseInfo.LicenseState.TRUE_USER Then
			End
		End If

		' A failure copying the expiry date is ignored, so `limitDate` keeps its previous value.
		Try
			'19991231
			limitDate = objLicData.ExpiredDate
		Catch ex As Exception
		End Try
		nowDate = Now
	End Sub


#End Region

    ''' <summary>
    ''' Startup order matters: the license must pass first, `IsValid_SE_Document` must set `objApp`
    ''' before `CheckOnPOE` reads its version, options are read before they are applied, and the
    ''' expiry notice needs the dates set by `LicenseChecking`.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Turns off the WinForms check for control access from other threads, so such calls no
        ' longer raise an exception.
        Control.CheckForIllegalCrossThreadCalls = False

        Me.Label1.Text = "CarLine [" & Application.ProductVersion & "]"
        Try
            LicenseChecking()
            GetEncryptDecrypt()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "License Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try

        '설정 초기화 시작
        '--------------------------
		'[1] 문서 검증 및 대화상자 설정조정
		IsValid_SE_Document()

        '[2] 옵션 설정값 호출
        GetOptionSet()
        '[3] 옵션 설정값 초기화
        InitOption()

        '**** Check On/off parallelogram sizing
        Call CheckOnPOE()

        SECommandStart(False)

        '데모 제한기간
        Display_ExpirationDate()
    End Sub

    ''' <summary>
    ''' Looks in the current user's registry at the Draft smart-constraint preference set for the
    ''' running Solid Edge major version. If one named value has 0 as its second comma-separated
    ''' field, it starts the parallel-line snap command once.
    ''' </summary>
    Private Sub CheckOnPOE()
        Dim sVer As String = ModCommon.objApp.Version.Split("."c)(0)
        Dim sKey As RegistryKey


        ' A major version above 200 uses the first registry root and any lower version uses the
        ' second; `CInt` throws if the version text before the first dot is not numeric.
        If CInt(sVer) > 200 Then
            sKey = Registry.CurrentUser.OpenSubKey("Software\Siemens\Solid Edge\Version " & sVer & "\PrefSets\SmartConstrs_DFT")
        Else
            sKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Unigraphics Solutions\Solid Edge\Version " & sVer & "\PrefSets\SmartConstrs_DFT")
        End If

        If sKey IsNot Nothing Then
            Dim ValueNames As String() = sKey.GetValueNames()
            For Each sName As String In ValueNames
                If sName = "{104D3C70-FB1E-11CD-812F-080036C6FD01}" Then
                    Dim sValue As String = CStr(sKey.GetValue(sName))
                    ' For a value such as "1,0,2" the second field is "0", which starts the
                    ' command. A value with no comma throws here, and this method does not catch
                    ' it.
                    Dim sValSplit As String = sValue.Split(","c)(1)
                    If CInt(sValSplit) = 0 Then
                        '평행선 스냅 실행
                        ModCommon.objApp.StartCommand(CType(10319, SolidEdgeFramework.SolidEdgeCommandConstants))
                        ' Lets Solid Edge process the started command before the key is closed.
                        ModCommon.objApp.DoIdle()
                        Exit For
                    End If
                End If
            Next
            sKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Marks one of the three extend step buttons as the current one and sets the matching notice
    ''' text and `ProcessStep`. An index outside 0 to 2 unchecks all three and leaves the notice and
    ''' step unchanged. All three `m_cmdExtend` elements must be assigned before this runs.
    ''' </summary>
    Public Sub Change_Extend_Step(ByVal Index As Integer)

        Dim i As Integer
		For i = 0 To 2
			If i = Index Then
                m_cmdExtend(i).Checked = True
				m_cmdExtend(i).FlatStyle = FlatStyle.Popup
			Else
                m_cmdExtend(i).Checked = False
				m_cmdExtend(i).FlatStyle = FlatStyle.Standard
			End If
		Next i

		' Forces a garbage collection and pumps pending messages with the message filter
		' registered, and does it again after the step changes.
		System.GC.Collect()
		MessageFilter.Register()
		System.Windows.Forms.Application.DoEvents()
		Select Case Index
			Case 0
				Me.lb_Notice.Text = "대상 Car Line을 선택 하십시오."
				ModCommon.ProcessStep = ModCommon.ProcessID.ExtendReady
			Case 1
				Me.lb_Notice.Text = "확장할 한쪽 끝을 선택 하십시오."
                ModCommon.ProcessStep = ModCommon.ProcessID.ExtendProcess
			Case 2
				Me.lb_Notice.Text = "확장할 나머지 한쪽 끝을 선택 하십시오."
                ModCommon.ProcessStep = ModCommon.ProcessID.ExtendCompleted
		End Select
		MessageFilter.Revoke()
		System.Windows.Forms.Application.DoEvents()
	End Sub


    ''' <summary>
    ''' Any exception from building the controls or filling the font list is swallowed, so the form
    ''' can open partly set up.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
		Try


        InitializeComponent()

            cboFontType.Populate(False)
			' Add any initialization after the InitializeComponent() call.
		Catch ex As Exception

		End Try
    End Sub

    ''' <summary>
    ''' Ends the process with a warning when the major version is below 103, or when the version
    ''' text cannot be parsed as a number.
    ''' </summary>
    Private Sub SE_VersionCheck()
        Try
            Dim sVer As String = ModCommon.objApp.Version.Split("."c)(0)
            If CDbl(sVer) < 103 Then
                MessageBox.Show("Solid Edge ST3 하위 버전에서는 사용하실 수 없습니다.." & vbCrLf & "관리자에게 문의 하시기 바랍니다.", _
                                "접근 실패", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End
            End If
        Catch ex As Exception
            MessageBox.Show("Solid Edge 버전 확인하는데 문제가 발생하였습니다." & vbCrLf & "재설치 후에도 동일한 증상 발생 시 관리자에게 문의 하시기 바랍니다.", _
                            "접근 실패", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Attaches to an already running Solid Edge instance through `GetObject`, checks its version,
    ''' and requires the active document to be a Draft document. On any failure it shows a message
    ''' and ends the process. On success the Draft document also becomes `objDoc`, the default
    ''' target for later commands.
    ''' </summary>
    Private Sub IsValid_SE_Document()
        Try
            ModCommon.objApp = CType(GetObject(, "SolidEdge.Application"), SolidEdgeFramework.Application)
        Catch ex As Exception
            MessageBox.Show("Solid Edge프로그램이 실행되지 않았습니다." & vbCrLf & " 확인 후 다시 실행 하시기 바랍니다", "Edge 연결 실패", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try
        '--- Solid Adge 버전 검증
        SE_VersionCheck()
        '--- Draft 문서 검증
        Try
            ' A non-Draft active document makes the cast throw; the exception is swallowed and
            ' `objDftDoc` is checked for `Nothing` just below.
            ModCommon.objDftDoc = CType(ModCommon.objApp.ActiveDocument, SolidEdgeDraft.DraftDocument)
        Catch

        End Try

        If ModCommon.objDftDoc Is Nothing Then
            Dim sMsg As String = "Solid Edge Application에 Draft 파일이 활성화 되어 있지 않습니다." & vbCrLf & "Car Line을 생성할 Draft 파일을 오픈한 후 다시 시작 하십시오."
            MessageBox.Show(sMsg, "CarLine 실행 오류", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        Else
            '기본 타겟문서로 Draft 문서를 설정
            ModCommon.objDoc = ModCommon.objDftDoc
        End If
    End Sub

	''' <summary>
	''' Adds the days left to the title label when expiry is 7 days or fewer away. For example,
	''' today at OADate 45000 and a limit of 45003 gives 3 &lt;= 7, so " - [만료기간 3일전]" is appended.
	''' </summary>
	Private Sub Display_ExpirationDate()
		Try

            ' When the current year is already past the limit year, nothing is shown.
            If nowDate.Year > limitDate.Year Then
                Return
            End If

			Dim nowDay As Double = nowDate.Date.ToOADate()
			Dim limitDay As Double = limitDate.Date.ToOADate()

			If limitDay <= (nowDay + 7) Then
				Label1.Text &= " - [만료기간 " & (limitDay - nowDay).ToString & "일전]"
			End If
		Catch
		End Try
	End Sub


#Region " 탭 화면  상태 변경 "
    ' 탭화면 SelectIndexChange Event
    '
    Private Sub selectChangePictureBox(ByVal idx As Integer)
        ' Only the tab at `idx` gets its "up" image and the other four get "down"; an index
        ' outside 0 to 4 changes nothing. `DoEvents` repaints the strip at once.
        Select Case idx
            Case 0
                Me.PB_Line.Image = My.Resources.tab_line_up
                Me.PB_Extend.Image = My.Resources.tab_extend_down
                Me.PB_Offset.Image = My.Resources.tab_offset_down
                Me.PB_Balloon.Image = My.Resources.tab_balloon_down
				Me.PB_Option.Image = My.Resources.tab_option_down
            Case 1
                Me.PB_Line.Image = My.Resources.tab_line_down
				Me.PB_Extend.Image = My.Resources.tab_extend_up
				Me.PB_Offset.Image = My.Resources.tab_offset_down
				Me.PB_Balloon.Image = My.Resources.tab_balloon_down
				Me.PB_Option.Image = My.Resources.tab_option_down
            Case 2
                Me.PB_Line.Image = My.Resources.tab_line_down
				Me.PB_Extend.Image = My.Resources.tab_extend_down
				Me.PB_Offset.Image = My.Resources.tab_offset_up
				Me.PB_Balloon.Image = My.Resources.tab_balloon_down
				Me.PB_Option.Image = My.Resources.tab_option_down
            Case 3
                Me.PB_Line.Image = My.Resources.tab_line_down
				Me.PB_Extend.Image = My.Resources.tab_extend_down
				Me.PB_Offset.Image = My.Resources.tab_offset_down
				Me.PB_Balloon.Image = My.Resources.tab_balloon_up
				Me.PB_Option.Image = My.Resources.tab_option_down
			Case 4
				Me.PB_Line.Image = My.Resources.tab_line_down
				Me.PB_Extend.Image = My.Resources.tab_extend_down
				Me.PB_Offset.Image = My.Resources.tab_offset_down
				Me.PB_Balloon.Image = My.Resources.tab_balloon_down
				Me.PB_Option.Image = My.Resources.tab_option_up
		End Select
		System.Windows.Forms.Application.DoEvents()
	End Sub

#End Region


#Region "만료시간설정"
	''' <summary>
	''' A checked toggle places the drop-down near the mouse, makes it top-most for its modal
	''' session, then copies its value into `txtDropDown` unless it was cancelled. An unchecked
	''' toggle closes the window and drops the reference, so the next check creates a fresh one.
	''' </summary>
	Private Sub CB_DropDownItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_DropDownItem.Click
		Dim frm_location As Point = New Point(0, 0)
		Dim checkTopMost_Frm As Boolean = False

		If Me.DropDownWindow Is Nothing Then
			Me.DropDownWindow = New FrmDropDown()
		End If
		MessageFilter.Register()

		With Me.DropDownWindow
			If CB_DropDownItem.Checked = True Then
				frm_location = New Point(0, 0)
				' `Position` replaces the (0,0) point through its ByRef argument with a point
				' taken from the mouse position.
				Me.Position(frm_location)
				.thisLocation = frm_location

				' The main form gives up top-most while the dialog is open, so the dialog can stay
				' above it; the flag restores it afterwards.
				If Me.TopMost Then
					Me.TopMost = False
					checkTopMost_Frm = True
				End If
				.TopMost = True

                Try
                    Application.DoEvents()
                	ModCommon.objApp.DoIdle()
                    ' Starting the select command ends any running Solid Edge command before the
                    ' dialog opens. The fallback uses `TryCast`, so a non-Draft active document
                    ' leaves `objDoc` as `Nothing` instead of throwing.
                    ModCommon.objApp.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.sePartSelectCommand)
                    ModCommon.objDoc = CType(ModCommon.objApp.ActiveDocument, SolidEdgeDraft.DraftDocument)
                Catch ex As Exception
                    ModCommon.objApp.DoIdle()
                    Application.DoEvents()
                    ModCommon.objDoc = TryCast(ModCommon.objApp.ActiveDocument, SolidEdgeDraft.DraftDocument)
                End Try

				.ShowDialog()
				' The toggle is unchecked after the dialog closes, so the next click goes through
				' the checked branch again.
				CB_DropDownItem.Checked = False
				If checkTopMost_Frm = True Then
					Me.TopMost = True
				End If

				SECommandStart(False)
				If .CancelCoordinateFile = False Then
					Me.txtDropDown.Text = .Value
				End If
			Else
				.Close()
				Me.DropDownWindow = Nothing
			End If
		End With
		MessageFilter.Revoke()
	End Sub
#End Region

    ''' <summary>
    ''' With automatic font size on, the manual size box is greyed and disabled.
    ''' </summary>
    Private Sub chkFontSizeAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFontSizeAuto.Click
        If chkFontSizeAuto.Checked Then
            txtFontSize.BackColor = System.Drawing.Color.LightGray
			txtFontSize.Enabled = False
		Else
            txtFontSize.BackColor = System.Drawing.Color.White
			txtFontSize.Enabled = True
		End If
    End Sub

    ' Balloon 값 100단위 변경
    Private Sub cbo100_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo100.CheckedChanged
        ' Stores the flag in the shared option set, where it sets whether balloon values change in
        ' steps of 100.
        MCPOptionSet.ChangeBalloonValue = cbo100.Checked
	End Sub

	''' <summary>
	''' Options are written to the INI file only when the user confirms; then the process ends.
	''' </summary>
	Private Sub PB_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Close.Click
		Dim dr As DialogResult = MessageBox.Show("프로그램을 종료 하시겠습니까?", "CarLine", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
		If dr = Windows.Forms.DialogResult.OK Then
			'Option Setting이 바뀌었는지 확인 후 .INI 파일에 기록
			Call SettingCarLineOption()
			Call SaveOptionINI()
            End
		End If
	End Sub

	''' <summary>
	''' Keeps the link label text and colour in step with the form's top-most state.
	''' </summary>
	Private Sub SetTopMostState(ByVal state As Boolean)
		Me.TopMost = state
		If state = True Then
			llTopMost.Text = "&Top Most - On"
			llTopMost.ForeColor = Color.Blue
		Else
			llTopMost.Text = "&Top Most - Off"
			llTopMost.ForeColor = Color.Black
		End If
		Me.TopMost = state
	End Sub

	Private Sub llTopMost_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTopMost.LinkClicked
		SetTopMostState(Not Me.TopMost)
	End Sub

	''' <summary>
	''' Reads `Checked` from `sender` late-bound. Unchecking enables the colour and width inputs,
	''' refills the colours and resets the width to "0.00" in mm; checking disables both inputs and
	''' clears them.
	''' </summary>
	Private Sub chkLineSelected_Offset_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLineSelected_Offset.CheckedChanged
		If Not sender.Checked Then
			SetColorCombo(cboLineColor_Offset)
			Me.cboLineColor_Offset.Enabled = True
			Me.txtLinewidth_Offset.Enabled = True
			Me.txtLinewidth_Offset.Text = "0.00"
            checkNumericWithControl(txtLinewidth_Offset, "mm", "0.00")
        Else
			Me.cboLineColor_Offset.Enabled = False
			Me.cboLineColor_Offset.Text = ""
			Me.txtLinewidth_Offset.Enabled = False
			Me.txtLinewidth_Offset.Text = ""
		End If
    End Sub

	''' <summary>
	''' Shows the panel at `panidx` at one fixed size and location and hides the other four. With
	''' `panVisible` False all five end up hidden; an index outside 0 to 4 changes nothing.
	''' </summary>
	Private Sub PanelInit(ByVal panidx As Integer, ByVal panVisible As Boolean)
		Dim panSize As New System.Drawing.Size(487, 212)
		Dim panLoc As New System.Drawing.Point(15, 104)

		Select Case panidx
			Case 0
                Me.pan_Line.Visible = panVisible
                Me.pan_Line.Size = panSize
                Me.pan_Line.Location = panLoc
                Me.pan_Extend.Visible = False
                Me.pan_Offset.Visible = False
                Me.pan_Balloon.Visible = False
                Me.pan_Option.Visible = False
            Case 1
				Me.pan_Extend.Visible = panVisible
                Me.pan_Extend.Size = panSize
                Me.pan_Extend.Location = panLoc

				Me.pan_Line.Visible = False
                Me.pan_Offset.Visible = False
                Me.pan_Balloon.Visible = False
                Me.pan_Option.Visible = False
            Case 2
				Me.pan_Offset.Visible = panVisible
				Me.pan_Offset.Size = panSize
                Me.pan_Offset.Location = panLoc

				Me.pan_Line.Visible = False
                Me.pan_Extend.Visible = False
                Me.pan_Balloon.Visible = False
                Me.pan_Option.Visible = False
            Case 3
				Me.pan_Balloon.Visible = panVisible
				Me.pan_Balloon.Size = panSize
                Me.pan_Balloon.Location = panLoc

				Me.pan_Line.Visible = False
                Me.pan_Extend.Visible = False
                Me.pan_Offset.Visible = False
                Me.pan_Option.Visible = False
			Case 4
				Me.pan_Option.Visible = panVisible
				Me.pan_Option.Size = panSize
                Me.pan_Option.Location = panLoc

				Me.pan_Line.Visible = False
                Me.pan_Extend.Visible = False
                Me.pan_Offset.Visible = False
                Me.pan_Balloon.Visible = False
		End Select
	End Sub

	''' <summary>
	''' Index 0 selects the first offset button; any other value selects the second, so the handler
	''' below passing 2 selects `cmdOffset2`.
	''' </summary>
	Private Sub cmdOffset_Click(ByVal Index As Integer)
		If Index = 0 Then
			Me.cmdOffset1.Checked = True
			Me.cmdOffset2.Checked = False
		Else
			Me.cmdOffset1.Checked = False
			Me.cmdOffset2.Checked = True
		End If
    End Sub

    Private Sub CB_cmdExtend_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_cmdExtend_1.Click
        Me.Change_Extend_Step(0)
    End Sub

    Private Sub CB_cmdExtend_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_cmdExtend_2.Click
        Me.Change_Extend_Step(1)
    End Sub

    Private Sub CB_cmdExtend_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_cmdExtend_3.Click
        Me.Change_Extend_Step(2)
	End Sub

	Private Sub cmdOffset1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOffset1.Click
		cmdOffset_Click(0)
	End Sub

	Private Sub cmdOffset2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOffset2.Click
		Me.cmdOffset_Click(2)
	End Sub

	''' <summary>
	''' Showing the length-limit group also sets `ProcessStep` to `ExtendCompleted`; hiding it sets
	''' `ExtendReady`.
	''' </summary>
	Private Sub cboExtendLenLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExtendLenLimit.Click
		If Me.cboExtendLenLimit.Checked Then
			Me.gb_LineLimit.Visible = True

			ModCommon.ProcessStep = ProcessID.ExtendCompleted
		Else
			Me.gb_LineLimit.Visible = False
			ModCommon.ProcessStep = ProcessID.ExtendReady
		End If
	End Sub

    Private Sub PB_Minimum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Minimum.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Leaving a tab restores its "down" image, unless it is the selected tab, in which case the
    ''' whole strip is redrawn for that selection. Each MouseLeave handler below follows this
    ''' pattern.
    ''' </summary>
    Private Sub PB_Line_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Line.MouseLeave
        If pb_SelIndex = 0 Then
            Me.PB_Line.Image = My.Resources.tab_line_up
            Me.selectChangePictureBox(0)
        Else
            Me.PB_Line.Image = My.Resources.tab_line_down
        End If
    End Sub

    Private Sub PB_Line_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Line.MouseHover
        Me.PB_Line.Image = My.Resources.tab_line_up
    End Sub

    Private Sub PB_Extend_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Extend.MouseLeave
        If pb_SelIndex = 1 Then
            Me.PB_Extend.Image = My.Resources.tab_extend_up
            Me.selectChangePictureBox(1)
        Else
            Me.PB_Extend.Image = My.Resources.tab_extend_down
        End If

    End Sub

    Private Sub PB_Extend_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Extend.MouseHover
        Me.PB_Extend.Image = My.Resources.tab_extend_up
    End Sub

    Private Sub PB_Offset_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Offset.MouseLeave
        If pb_SelIndex = 2 Then
            Me.PB_Offset.Image = My.Resources.tab_offset_up
            Me.selectChangePictureBox(2)
        Else
            Me.PB_Offset.Image = My.Resources.tab_offset_down
        End If
    End Sub

    Private Sub PB_Offset_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Offset.MouseHover
        Me.PB_Offset.Image = My.Resources.tab_offset_up
    End Sub

    Private Sub PB_Balloon_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Balloon.MouseLeave
        If pb_SelIndex = 3 Then
            Me.PB_Balloon.Image = My.Resources.tab_balloon_up
            Me.selectChangePictureBox(3)
        Else
            Me.PB_Balloon.Image = My.Resources.tab_balloon_down
        End If
    End Sub

    Private Sub PB_Balloon_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Balloon.MouseHover
        Me.PB_Balloon.Image = My.Resources.tab_balloon_up
    End Sub

	Private Sub PB_Option_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Option.MouseLeave
		If pb_SelIndex = 4 Then
			Me.PB_Option.Image = My.Resources.tab_option_up
			Me.selectChangePictureBox(4)
		Else
			Me.PB_Option.Image = My.Resources.tab_option_down
		End If
	End Sub

	Private Sub PB_Option_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PB_Option.MouseHover
		Me.PB_Option.Image = My.Resources.tab_option_up
	End Sub


    ''' <summary>
    ''' MouseDown shows the pressed image and MouseUp returns to "up"; the same pair is repeated for
    ''' every tab below.
    ''' </summary>
    Private Sub PB_Line_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Line.MouseDown
        Me.PB_Line.Image = My.Resources.tab_line_click
    End Sub

    Private Sub PB_Line_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Line.MouseUp
        Me.PB_Line.Image = My.Resources.tab_line_up
    End Sub

    Private Sub PB_Extend_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Extend.MouseDown
        Me.PB_Extend.Image = My.Resources.tab_extend_click
    End Sub

    Private Sub PB_Extend_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Extend.MouseUp
        Me.PB_Extend.Image = My.Resources.tab_extend_up
    End Sub

    Private Sub PB_Offset_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Offset.MouseDown
        Me.PB_Offset.Image = My.Resources.tab_offset_click
    End Sub

    Private Sub PB_Offset_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Offset.MouseUp
        Me.PB_Offset.Image = My.Resources.tab_offset_up
    End Sub

    Private Sub PB_Balloon_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Balloon.MouseDown
        Me.PB_Balloon.Image = My.Resources.tab_balloon_click
    End Sub

    Private Sub PB_Balloon_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Balloon.MouseUp
        Me.PB_Balloon.Image = My.Resources.tab_balloon_up
    End Sub
    Private Sub PB_Option_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Option.MouseDown
        Me.PB_Option.Image = My.Resources.tab_option_click
    End Sub

    Private Sub PB_Option_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_Option.MouseUp
        Me.PB_Option.Image = My.Resources.tab_option_up
    End Sub

    ' 콤보박스 리스트 추가
    Private Sub AddListToCombo(ByVal ComboBox As ComboBox, ByVal ListText As String)
        Dim i As Integer

        For i = 0 To ComboBox.Items.Count - 1
            If ComboBox.Items(i) = ListText Then
                Exit Sub
            End If
        Next

        ComboBox.Items.Add(ListText)
    End Sub

    ''' <summary>
    ''' Raised by the drop-down window while it is open, so `txtDropDown` follows its value even
    ''' before the dialog closes.
    ''' </summary>
    Private Sub Changed() Handles DropDownWindow.Change
        Me.txtDropDown.Text = DropDownWindow.Value
        Application.DoEvents()
    End Sub


    '위치 결정
    Private Sub Position(ByRef frm_location As Point)
        Dim x As Integer = 0
        Dim y As Integer = 0

        With System.Windows.Forms.Control.MousePosition
            x = .X - txtDropDown.Size.Width - 10
            y = .Y + 5
        End With

        frm_location = New Point(x, y)
    End Sub

End Class
End Namespace
