' Runs the option and command side of the main form: it collects coordinate systems whose names
' end in "[MCP]" from model documents and handles the buttons that switch between drawing,
' extending, offsetting, ballooning and editing options. It also loads the option set from an XML
' file and moves and resizes the borderless window by hand. GetOptionSet fills
' ModCommon.MCPOptionSet from CarLine.opt, and InitOption copies those values into the option
' tabs. Each button click stores its index in pb_SelIndex before calling SetButtonsToggle, which
' sets ModCommon.ProcessStep and the mouse locate settings for that mode. Later input is routed by
' that step.
#Region "Compiler Options"
Option Explicit On
#End Region

#Region "Imports"
Imports System.Data.OleDb
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports SolidEdgeDraft
Imports SolidEdgeFrameworkSupport
Imports SELNETOR.LED.EncryptDecrypt
Imports SolidEdgeFramework
Imports Application = System.Windows.Forms.Application
Imports Environments = SELNETOR.Environments
#End Region


Namespace CarLine
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Failures are swallowed in two stages. If ModelDocument throws, seModeldoc stays Nothing, and
    ''' reading CoordinateSystems on it then throws inside the second Try. In either case nothing is
    ''' added and the caller is not told.
    ''' </summary>
    Private Sub GetBasePart(ByRef seModelLink As ModelLink)
        ''//각 모델링 문서에 있는 Car Line 정보를 추가 한다.
        Dim seModeldoc As Object

        ' Reset before the Try so the later late-bound access sees Nothing instead of an
        ' unassigned variable when the link cannot give its document.
        seModeldoc = Nothing
        Try
            seModeldoc = seModelLink.ModelDocument
        Catch
        End Try

        Try
            If seModeldoc.CoordinateSystems IsNot Nothing Then
                AddMCPCoorSysToList(seModeldoc.CoordinateSystems)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Appends to the shared ModCommon.colMCPCoorSys rather than replacing it, so entries from
    ''' earlier calls stay in the collection.
    ''' </summary>
    Private Sub AddMCPCoorSysToList(ByRef CoorSyss As SolidEdgePart.CoordinateSystems, Optional ByVal ParentName As String = "")
        Dim seCoorSys As SolidEdgePart.CoordinateSystem
        Dim CoorSysName As String

        '//Item을 추가 한다.
        For Each seCoorSys In CoorSyss
            '//우선 리스트에 추가한 다음에
            If Strings.Right(seCoorSys.Name, 5) = "[MCP]" Then
                ' The key joins the system name with the caller's ParentName and the system's own
                ' parent. For example, "A[MCP]" under parent "Part1" with ParentName "Asm" gives
                ' "A[MCP] ( Asm/Part1 )".
                CoorSysName = seCoorSys.Name & " ( " & ParentName & "/" & seCoorSys.Parent.Name & " )"

                '//축 포인트가 1D 포인트 인지 확인 하고 색상 변경
                Check1DString(CoorSyss, seCoorSys)

                ' Adding a key that is already in the collection throws, and the Catch ignores it.
                ' So when two systems produce the same key, the first one is kept and later ones
                ' are dropped silently.
                Try
                    ModCommon.colMCPCoorSys.Add(Item:=seCoorSys, key:=CoorSysName)
                Catch ex As Exception
                End Try
            End If
            ' Runs after every coordinate system, matching or not, so the UI keeps responding
            ' while long lists are walked.
            GC.Collect()
            Application.DoEvents()
        Next

        ' The count is for the whole shared collection, not only this call's additions. The text
        ' is shown only when exactly one entry exists overall; Item(1) is the first entry, since
        ' the collection is 1-based. This display string has no spaces inside the parentheses,
        ' e.g. "A[MCP] (Asm/Part1)", so it is not the same as the collection key.
        If ModCommon.colMCPCoorSys.Count = 1 Then
            txtDropDown.Text = ModCommon.colMCPCoorSys.Item(1).Name & " (" & ParentName & "/" & ModCommon.colMCPCoorSys.Item(1).Parent.Name & ")"
        End If
    End Sub

    ''' <summary>
    ''' Without ModCommon.objApp the method returns before any mode is set, so ProcessStep and the
    ''' notice label keep their old values.
    ''' </summary>
    Private Sub SetButtonsToggle(ByVal Index As Integer)
        ''// Car Line 을 추가하는 것으로 동작을 시작한다.
        If Not ModCommon.objApp Is Nothing Then
            Try
                SEMouse.ClearLocateFilter()
            Catch
            End Try
        Else
            Return
        End If

        ' Each click handler assigns pb_SelIndex just before calling here. A call with any other
        ' index leaves the mode unchanged.
        If Not (pb_SelIndex = Index) Then
            Exit Sub
        End If

        System.GC.Collect()

        ' Register and Revoke bracket the mouse configuration below, so the mouse property writes
        ' happen while the message filter is registered.
        SELNETOR.Windows.MessageFilter.Register()

        Select Case Index
            ' Case -1 is handled like 0. Unlike cases 1 to 3, this mode adds no locate filter and
            ' uses WindowTypes 0.
            Case -1, 0 '//Straight Line 및 기본 상태일때
                ''// Line 선택 모드로 바꾼다.
                ModCommon.ProcessStep = ModCommon.ProcessID.DrawCarLine
                Me.lb_Notice.Text = "CarLine을 생성할 DrawingView를 선택하십시오."
                Try
                    With SEMouse
                        .DynamicsMode = 0
                        .EnabledMove = True
                        .ScaleMode = 1
                        .WindowTypes = 0
                        .LocateMode = 2
                    End With
                Catch
                End Try
            ' The extend state is cleared before the step is reset, so no line or view from an
            ' earlier extend carries over into the new selection.
            Case 1 '//Extend
                pubInfoExtend.Ex = 0.0
                pubInfoExtend.Ey = 0.0
                pubInfoExtend.Sx = 0.0
                pubInfoExtend.Sy = 0.0
                pubInfoExtend.Line2d = Nothing
                pubInfoExtend.DrawingView = Nothing
                ''// Line 선택 모드로 바뀐다.
                ModCommon.ProcessStep = ModCommon.ProcessID.ExtendReady
                Change_Extend_Step(0)
                Me.lb_Notice.Text = "Extend 대상 라인을 선택하십시오."
                Try
                    With SEMouse
                        .DynamicsMode = 0
                        .AddToLocateFilter(7)
                        .EnabledMove = True
                        .ScaleMode = 1
                        .WindowTypes = 1
                        .LocateMode = 2
                    End With
                Catch
                End Try
            ' Offset and Balloon use the same mouse settings as Extend and differ only in
            ' ProcessStep and the prompt.
            Case 2 '//Offset
                ModCommon.ProcessStep = ModCommon.ProcessID.OffsetReady
                Me.lb_Notice.Text = "옵셋 대상 라인을 선택하십시오."
                Try
                    With SEMouse
                        .DynamicsMode = 0
                        .AddToLocateFilter(7)
                        .EnabledMove = True
                        .ScaleMode = 1
                        .WindowTypes = 1
                        .LocateMode = 2
                    End With
                Catch
                End Try
            Case 3 '//Balloon
                ModCommon.ProcessStep = ModCommon.ProcessID.BalloonReady
                Me.lb_Notice.Text = "Balloon을 생성할 Car Line을 선택하십시오."
                Try
                    With SEMouse
                        .DynamicsMode = 0
                        .AddToLocateFilter(7)
                        .EnabledMove = True
                        .ScaleMode = 1
                        .WindowTypes = 1
                        .LocateMode = 2
                    End With
                Catch
                End Try
            ' The options mode changes only the prompt. ProcessStep and the mouse are left as they
            ' were.
            Case 4
                Try
                    Me.lb_Notice.Text = "각 탭의 옵션값을 입력 하십시오."
                    System.Windows.Forms.Application.DoEvents()
                Catch
                End Try
        End Select

        SELNETOR.Windows.MessageFilter.Revoke()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Every mode button follows the same order. It sets pb_SelIndex first, because
    ''' SetButtonsToggle exits when the index does not match. It then calls SetButtonsToggle and
    ''' PanelInit, and finally SECommandStart(False).
    ''' </summary>
    Private Sub PB_Line_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Line.Click
        '// Straight Line 그리는것은 버튼을 클릭하면 나머지 동작이 취소 된다.
        pb_SelIndex = 0

        SetButtonsToggle(0)
        PanelInit(0, True)

        SECommandStart(False)
    End Sub

    Private Sub PB_Extend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Extend.Click
        pb_SelIndex = 1
        SetButtonsToggle(1)
        PanelInit(1, True)

        SECommandStart(False)
    End Sub

    Private Sub PB_Offset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Offset.Click
        pb_SelIndex = 2
        SetButtonsToggle(2)
        PanelInit(2, True)

        SECommandStart(False)
    End Sub

    Private Sub PB_Balloon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Balloon.Click
        pb_SelIndex = 3
        SetButtonsToggle(3)
        PanelInit(3, True)

        SECommandStart(False)
    End Sub

    ''' <summary>
    ''' The options button skips SECommandStart, unlike the four drawing modes.
    ''' </summary>
    Private Sub PB_Option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Option.Click
        pb_SelIndex = 4
        SetButtonsToggle(4)
        PanelInit(4, True)
    End Sub

    ''' <summary>
    ''' Validation runs only when Enter is pressed. Plain typing or leaving the box does not run
    ''' checkNumericWithControl.
    ''' </summary>
    Private Sub txtMinLength_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMinLength.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(txtMinLength, "mm", "0.00")
        End If
    End Sub

    Private Sub txtLineWidth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLineWidth.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(txtLineWidth, "mm", "0.00")
        End If
    End Sub

    Private Sub txtLengthFactor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLengthFactor.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(txtLengthFactor, "mm", "0.00")
        End If
    End Sub

    Private Sub txtBalloonSize_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBalloonSize.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(txtBalloonSize, "mm", "0.00")
        End If
    End Sub

    Private Sub txtFontSize_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFontSize.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(txtFontSize, "mm", "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Marking every key press as handled stops typed characters, so these colour and font combos
    ''' change only through list selection.
    ''' </summary>
    Private Sub cboLineColor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLineColor.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboFontType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFontType.KeyPress
        e.Handled = True
    End Sub

    Private Sub cboFontColor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFontColor.KeyPress
        e.Handled = True
    End Sub

    Private Sub tb_H_Up_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb_H_Up.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(tb_H_Up, "mm", "0.00")
        End If
    End Sub

    Private Sub tb_H_Down_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb_H_Down.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(tb_H_Down, "mm", "0.00")
        End If
    End Sub

    Private Sub tb_V_Left_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb_V_Left.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(tb_V_Left, "mm", "0.00")
        End If
    End Sub

    Private Sub tb_V_Right_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb_V_Right.KeyDown
        If e.KeyCode = Keys.Enter Then
            ModCommon.checkNumericWithControl(tb_V_Right, "mm", "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Only a carriage return triggers validation, and the entry is added to the combo list only
    ''' when checkNumericWithControl returns True.
    ''' </summary>
    Private Sub CB_Offset_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboOffset.KeyPress
        ''//리턴 키만 체크 하도록 한다.
        If e.KeyChar = ControlChars.Cr Then
            If ModCommon.checkNumericWithControl(cboOffset, "mm", "0.00") = True Then
                AddListToCombo(cboOffset, cboOffset.Text)
            End If
        End If

        ' Runs on every key press. KeyPress fires before the key's character is inserted, so
        ' m_offset_value holds the text as it was before this key.
        m_offset_value = cboOffset.Text
    End Sub

    ''' <summary>
    ''' Only digits and control characters such as Backspace reach the box.
    ''' </summary>
    Private Sub txtSignificantFigures_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSignificantFigures.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtSignificantFigures_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSignificantFigures.Leave
        Dim Sigfigure

        ' Val reads the leading number, so "9x" gives 9 and an empty box gives 0.
        Sigfigure = CInt(Val(txtSignificantFigures.Text))

        ' Accepted range is 6 to 14 (an empty box counts as 0). An out-of-range entry is clamped
        ' in the text box and in MCPOptionSet.SignifiantFigures alike.
        If Sigfigure < 6 Then
            MessageBox.Show("소수점 자릿수 최소값은 6 입니다.")
            txtSignificantFigures.Text = "6"
            MCPOptionSet.SignifiantFigures = 6
        ElseIf Sigfigure > 14 Then
            MessageBox.Show("소수점 자릿수 최대값은 14 입니다.")
            txtSignificantFigures.Text = "14"
            MCPOptionSet.SignifiantFigures = 14
        Else
            ' Reached only for 6 to 14. For example, "9" stores 9, and the box text is left as
            ' typed.
            MCPOptionSet.SignifiantFigures = CInt(txtSignificantFigures.Text)
        End If
    End Sub
    
    ''' <summary>
    ''' Puts the host application back into its select command when the form closes. Failures, such
    ''' as when the application is already gone, are ignored.
    ''' </summary>
    Private Sub FrmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ''//닫힐때 다시 select로
        Try
            objApp.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.sePartSelectCommand)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user move and resize the form by hand. While the button is up, the cursor shape is
    ''' chosen from the pointer position. While it is down, that shape decides whether the form
    ''' moves or resizes.
    ''' </summary>
    Private Sub FrmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim nLeft, nTop, nHight, nWidth As Double
        Dim nMargin As Integer

        nMargin = 8

        ' MouseClickPan is set by MouseDown and cleared by MouseUp. The cursor is not re-chosen
        ' during a drag, so the action picked at press time holds until release.
        If MouseClickPan Then
            If Me.Cursor Is Cursors.Hand Then
                ' OXPan and OYPan are not updated when moving. The form moves with the pointer, so
                ' the grab point keeps the same client coordinates. For example, with Left 100, a
                ' grab at X 20 and the pointer now at X 35, the new Left is 115.
                nLeft = Me.Left + e.X - OXPan
                nTop = Me.Top + e.Y - OYPan
                Me.Location = New Point(CInt(nLeft), CInt(nTop))
            ElseIf Me.Cursor Is Cursors.SizeNWSE Then
                ' The anchor is reset after each resize, so each event adds only the distance
                ' moved since the last one. For example, with Height 400, OYPan 390 and e.Y 410,
                ' the new height is 420, and OYPan becomes 410.
                nHight = Me.Height + e.Y - OYPan
                nWidth = Me.Width + e.X - OXPan

                ' Resizing is clamped from below to m_PanMinHeight and m_PanMinWidth. No upper
                ' limit is applied.
                If nHight < m_PanMinHeight Then nHight = m_PanMinHeight
                If nWidth < m_PanMinWidth Then nWidth = m_PanMinWidth

                Me.Size = New System.Drawing.Size(CInt(nWidth), CInt(nHight))

                OYPan = e.Y
                OXPan = e.X
            ElseIf Me.Cursor Is Cursors.SizeNS Then
                nHight = Me.Height + e.Y - OYPan
                If nHight < m_PanMinHeight Then nHight = m_PanMinHeight
                Me.Height = CInt(nHight)
                OYPan = e.Y
            ElseIf Me.Cursor Is Cursors.SizeWE Then
                nWidth = Me.Width + e.X - OXPan
                If nWidth < m_PanMinWidth Then nWidth = m_PanMinWidth
                Me.Width = CInt(nWidth)
                OXPan = e.X
            End If
        Else
            ' The Left and Top terms cancel, so the test is whether e.X is within nMargin (8)
            ' pixels of the right edge and e.Y within 8 of the bottom. For example, with Width
            ' 300, e.X from 292 to 300 counts as the right border. The corner is tested first, so
            ' it takes priority over the single edges.
            If e.X + Me.Left >= Me.Left + Me.Width - nMargin And e.X + Me.Left <= Me.Left + Me.Width And e.Y + Me.Top >= Me.Top + Me.Height - nMargin And e.Y + Me.Top <= Me.Top + Me.Height Then
                Me.Cursor = Cursors.SizeNWSE
            ElseIf e.X + Me.Left >= Me.Left + Me.Width - nMargin And e.X + Me.Left <= Me.Left + Me.Width Then
                Me.Cursor = Cursors.SizeWE
            ElseIf e.Y + Me.Top >= Me.Top + Me.Height - nMargin And e.Y + Me.Top <= Me.Top + Me.Height Then
                Me.Cursor = Cursors.SizeNS
            Else
                ' The rest of the form acts as a handle that moves the window.
                Me.Cursor = Cursors.Hand
            End If

            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Private Sub FrmMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        MouseClickPan = False
    End Sub

    ''' <summary>
    ''' Records where the pointer was pressed; MouseMove measures moves and resizes from this point.
    ''' </summary>
    Private Sub FrmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        MouseClickPan = True
        OXPan = e.X
        OYPan = e.Y
    End Sub

    ''' <summary>
    ''' Copies the values already in ModCommon.MCPOptionSet into the option controls, wires the
    ''' extend buttons and shows panel 0. It ends by registering the form in ModCommon.m_frmMain and
    ''' setting b_initForm.
    ''' </summary>
    Private Sub InitOption()
        ' Opens the tab chosen in intSelectedOptionTab.
        TabControl1.SelectedIndex = intSelectedOptionTab

        ' The colour lists are filled before the Text assignments below, which set the combos to
        ' names taken from the stored colours.
        SetColorCombo(cboLineColor)
        SetColorCombo(cboFontColor)

        With ModCommon.MCPOptionSet
            '// 공통적으로 사용하는 부분들은 앞에 초기화 시키도록 하자.
            txtLengthFactor.Text = CStr(.LengthFactor)
            cboLineColor.Text = GetColorName(.LineColor)
            ' Stored lengths are multiplied by 1000 for display. For example, a stored LineWidth
            ' of 0.00035 appears as 0.35.
            txtLineWidth.Text = CStr(.LineWidth * 1000)
            txtMinLength.Text = CStr(.MinLength * 1000)
            txtBalloonSize.Text = CStr(.SizeFactor * 1000)
            txtFontSize.Text = CStr(.FontSize * 1000)
            cboFontType.Text = .FontType
            txtSignificantFigures.Text = .SignifiantFigures.ToString()

            '// 값을 라벨에 맞게 설정한다.
            checkNumericWithControl(txtFontSize, "mm", "0.00")
            ' Length factor and balloon size are formatted with no unit, while the other three
            ' boxes use "mm".
            checkNumericWithControl(txtLengthFactor, "", "0.00")
            checkNumericWithControl(txtMinLength, "mm", "0.00")
            checkNumericWithControl(txtLineWidth, "mm", "0.00")
            checkNumericWithControl(txtBalloonSize, "", "0.00")

            cboFontColor.Text = GetColorName(.FontColor)

            If .AutoSize Then
                chkFontSizeAuto.Checked = True
            Else
                chkFontSizeAuto.Checked = False
            End If

            ' When automatic font size is on, the font size box is greyed out and disabled, so
            ' only the stored value is shown.
            If chkFontSizeAuto.Checked = True Then
                txtFontSize.BackColor = Color.LightGray
                txtFontSize.Enabled = False
            Else
                txtFontSize.BackColor = Color.White
                txtFontSize.Enabled = True
            End If

            tb_T.Text = .axisT
            tb_L.Text = .axisL
            tb_H.Text = .axisH
            cbo100.Checked = .ChangeBalloonValue
        End With

        ' Fills m_cmdExtend with the three extend buttons in order, so they can be reached by
        ' index 0 to 2.
        m_cmdExtend(0) = CB_cmdExtend_1
        m_cmdExtend(1) = CB_cmdExtend_2
        m_cmdExtend(2) = CB_cmdExtend_3

        PB_Line.Image = My.Resources.tab_line_up

        PanelInit(0, True)

        conErrorBoxTitle = Me.Text
        ModCommon.m_frmMain = Me
        b_initForm = True

        Dim bTopMost As Boolean

        bTopMost = True 
        ' The form always starts topmost, and the link label is set to match that state.
        Me.TopMost = True
        llTopMost.Text = "&Top Most - On"
        llTopMost.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Loads CarLine.opt from the application's startup folder into ModCommon.MCPOptionSet. A
    ''' missing file or a version other than 1.4 shows an error and ends the whole process with End.
    ''' </summary>
    Public Sub GetOptionSet()
        Dim xmlOptionSet As New Xml.XmlDocument
        Dim xnlOptionSet As Xml.XmlNode
        Dim strOptionFile As String
        Dim strMessage As String

        ' With no resolver, the XML document does not load external entities or DTDs.
        xmlOptionSet.XmlResolver = Nothing

        '//파일 내용을 읽어서
        strOptionFile = Application.StartupPath & "\CarLine.opt"

        If File.Exists(strOptionFile) Then
            xmlOptionSet.Load(strOptionFile)
        Else
            strMessage = "Option 파일을 찾을 수 없습니다." & vbCrLf & _
                    "파일이 존재하는지 확인 하십시오. 그렇지 않을 경우 프로그램을 재 설치 하십시오." & vbCrLf & vbCrLf & _
                    "경로: " & strOptionFile

            MsgBox(strMessage, MsgBoxStyle.Critical, conErrorBoxTitle)

            End
        End If

        '//최상위 OptionSet의 version의 정보가 1.4인지 확인하고 그렇지 않으면 종료 한다.
        xnlOptionSet = xmlOptionSet.SelectSingleNode("/optionsets/productinfo")

        Dim strVer As String

        '//version 체크를 먼저 한다.
        strVer = xnlOptionSet.SelectSingleNode("version").InnerText

        ' The version text is converted with CDbl and compared numerically, so "1.40" also passes.
        If Not (CDbl(strVer) = 1.4) Then
            strMessage = "CarLine.opt 파일이 예전 파일입니다." & vbCrLf & _
                "재설치해도 동일한 경우라면 해당 파일을 수동으로 삭제 후 재설치 해야 합니다." & vbCrLf & vbCrLf & _
                "경로: " & strOptionFile
            MsgBox(strMessage, MsgBoxStyle.Critical, conErrorBoxTitle)
            End
        End If

        ' Each option is read from the value attribute of an option element chosen by name in its
        ' option set. A missing node makes InnerText throw, because SelectSingleNode returns
        ' Nothing. Only the 'Change' option below has a fallback.
        With ModCommon.MCPOptionSet
            xnlOptionSet = xmlOptionSet.SelectSingleNode("/optionsets/optionset[@name = 'General']")
            .SignifiantFigures = CInt(xnlOptionSet.SelectSingleNode("option[@name = 'SignificantFigure']/@value").InnerText)


            xnlOptionSet = xmlOptionSet.SelectSingleNode("/optionsets/optionset[@name = 'Line']")
            '//Line
            .LengthFactor = CDbl(xnlOptionSet.SelectSingleNode("option[@name = 'LengthFactor']/@value").InnerText)
            .LineColor = CLng(xnlOptionSet.SelectSingleNode("option[@name = 'LineColor']/@value").InnerText)
            .LineWidth = CDbl(xnlOptionSet.SelectSingleNode("option[@name = 'LineWidth']/@value").InnerText)

            '//Extend
            xnlOptionSet = xmlOptionSet.SelectSingleNode("/optionsets/optionset[@name = 'Extend']")
            .MinLength = CDbl(xnlOptionSet.SelectSingleNode("option[@name = 'MinLength']/@value").InnerText)

            '//Offset
            xnlOptionSet = xmlOptionSet.SelectSingleNode("/optionsets/optionset[@name = 'Offset']")
            ' The stored offset state is made positive before it is passed to cmdOffset_Click, so
            ' -2 and 2 select the same state.
            Call cmdOffset_Click(Math.Abs(CInt(xnlOptionSet.SelectSingleNode("option[@name = 'Offset State']/@value").InnerText)))

            xnlOptionSet = xmlOptionSet.SelectSingleNode("/optionsets/optionset[@name = '1DCheck']")
            ' The 1D check setting goes straight to the check box and is not kept in MCPOptionSet.
            CB_1DCheck.Checked = CBool(xnlOptionSet.SelectSingleNode("option[@name = 'Check']/@value").InnerText)

            '//Balloon
            xnlOptionSet = xmlOptionSet.SelectSingleNode("/optionsets/optionset[@name = 'Balloon']")
            .SizeFactor = CDbl(xnlOptionSet.SelectSingleNode("option[@name = 'SizeFactor']/@value").InnerText)
            .FontType = xnlOptionSet.SelectSingleNode("option[@name = 'FontType']/@value").InnerText
            .AutoSize = CBool(xnlOptionSet.SelectSingleNode("option[@name = 'AutoSize']/@value").InnerText)
            .FontSize = CDbl(xnlOptionSet.SelectSingleNode("option[@name = 'FontSize']/@value").InnerText)
            .FontColor = CLng(xnlOptionSet.SelectSingleNode("option[@name = 'FontColor']/@value").InnerText)

            .axisT = xnlOptionSet.SelectSingleNode("option[@name = 'AxisT']/@value").InnerText
            .axisL = xnlOptionSet.SelectSingleNode("option[@name = 'AxisL']/@value").InnerText
            .axisH = xnlOptionSet.SelectSingleNode("option[@name = 'AxisH']/@value").InnerText

            ' An older option file may lack the 'Change' option, so any failure reading it falls
            ' back to False.
            Try
                .ChangeBalloonValue = CBool(xnlOptionSet.SelectSingleNode("option[@name = 'Change']/@value").InnerText)
            Catch ex As Exception
                .ChangeBalloonValue = False
            End Try
        End With

        xnlOptionSet = Nothing
    End Sub

    ''' <summary>
    ''' Appends 16 colour names without clearing the list first, so each further call on the same
    ''' combo adds them again. The names are kept exactly as written, including "Megenta".
    ''' </summary>
    Private Sub SetColorCombo(ByRef Combo As ComboBox)
        With Combo 
            .Items.Add("Black")
            .Items.Add("Blue")
            .Items.Add("Cyan")
            .Items.Add("DarkBlue") 
            .Items.Add("DarkCyan")
            .Items.Add("DarkGray")
            .Items.Add("DarkGreen")
            .Items.Add("DarkMegenta")
            .Items.Add("DarkRed")
            .Items.Add("DarkYellow")
            .Items.Add("Green")
            .Items.Add("LightGray")
            .Items.Add("Megenta")
            .Items.Add("Red")
            .Items.Add("White")
            .Items.Add("Yellow")
        End With
    End Sub
End Class
End Namespace
