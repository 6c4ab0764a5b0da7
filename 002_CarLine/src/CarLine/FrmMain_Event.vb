' Provides the Solid Edge event side of the CarLine form: it sets up a Draft command and its
' mouse, reacts to clicks, and stores options. SECommandStart creates the command and configures
' its mouse, and SECommand_Activate checks that a Draft document with model links is active. It
' then collects base-part data from every drawing view on the active sheet through GetBasePart.
' Each left click first copies the form's inputs into MCPOptionSet through SettingCarLineOption,
' then dispatches on ProcessStep to the drawing, extend, offset or balloon routine. SaveOptionINI
' writes MCPOptionSet back into the XML option file, and GetColorCode and GetColorName convert
' between combo-box color names and numeric codes.
Option Explicit On

Imports SolidEdgeFramework
Imports Application = System.Windows.Forms.Application
Imports SolidEdgeDraft
Imports SELNETOR.Windows

Imports SolidEdgeFrameworkSupport

Namespace CarLine
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach to whichever command object is
    ''' assigned; SECommandStart assigns a new one, and the handlers follow it.
    ''' </summary>
    Private WithEvents SECommand As SolidEdgeFramework.Command
    ''' <summary>
    ''' Taken from SECommand.Mouse in SECommandStart; MouseClick on this object drives every CarLine
    ''' step.
    ''' </summary>
    Private WithEvents SEMouse As SolidEdgeFramework.Mouse
    ''' <summary>
    ''' Holds the active document's DocumentEvents object, fetched again each time the command
    ''' activates.
    ''' </summary>
    Private Property objDocEvents As Object

    ''' <summary>
    ''' Maps a color name from the combo boxes to a code with red in the low byte and blue in the
    ''' high byte, so "Blue" gives &amp;HFF0000. Names must match exactly, including the spelling
    ''' "Megenta". An unknown or empty name falls through the Select and returns the default 0, the
    ''' same value as "Black".
    ''' </summary>
    Public Function GetColorCode(ByVal Name As String) As Long

        Select Case Name
            Case "Red"
                GetColorCode = &HFF&

            Case "Green"
                GetColorCode = &HFF00&

            Case "Blue"
                GetColorCode = &HFF0000

            Case "Yellow"
                GetColorCode = &HFFFF&

            Case "Cyan"
                GetColorCode = &HFFFF00

            Case "Megenta"
                GetColorCode = &HFF00FF

            Case "DarkRed"
                GetColorCode = &H80&

            Case "DarkGreen"
                GetColorCode = &H8000&

            Case "DarkBlue"
                GetColorCode = &H800000

            Case "DarkYellow"
                GetColorCode = &H8080&

            Case "DarkCyan"
                GetColorCode = &H808000

            Case "DarkMegenta"
                GetColorCode = &H800080

            Case "White"
                GetColorCode = &HFFFFFF

            Case "LightGray"
                GetColorCode = &HC0C0C0

            Case "DarkGray"
                GetColorCode = &H808080

            Case "Black"
                GetColorCode = &H0

        End Select

    End Function

    ''' <summary>
    ''' Inverse of GetColorCode over the same 16 pairs, so GetColorName(GetColorCode("DarkCyan"))
    ''' gives back "DarkCyan". Any other code, for example &amp;H123456, returns an empty string.
    ''' </summary>
    Public Function GetColorName(ByVal Code As Long) As String

        GetColorName = ""

        Select Case Code
            Case &HFF&
                GetColorName = "Red"

            Case &HFF00&
                GetColorName = "Green"

            Case &HFF0000
                GetColorName = "Blue"

            Case &HFFFF&
                GetColorName = "Yellow"

            Case &HFFFF00
                GetColorName = "Cyan"

            Case &HFF00FF
                GetColorName = "Megenta"

            Case &H80&
                GetColorName = "DarkRed"

            Case &H8000&
                GetColorName = "DarkGreen"

            Case &H800000
                GetColorName = "DarkBlue"

            Case &H8080&
                GetColorName = "DarkYellow"

            Case &H808000
                GetColorName = "DarkCyan"

            Case &H800080
                GetColorName = "DarkMegenta"

            Case &HFFFFFF
                GetColorName = "White"

            Case &HC0C0C0
                GetColorName = "LightGray"

            Case &H808080
                GetColorName = "DarkGray"

            Case &H0
                GetColorName = "Black"

        End Select

    End Function

    'CarLine Option을 저장
    Private Sub SaveOptionINI()

        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlNode As System.Xml.XmlNode
        ' The option file is read from and written back to the same path next to the executable.
        Dim Path As String = Application.StartupPath & "\CarLine.opt"
        Dim ErrStr As String

        ' A missing file is not recreated: the user is told to reinstall, and the form closes
        ' without saving.
        If System.IO.File.Exists(Path) = True Then
            xmlDoc.Load(Path)
        Else
            ErrStr = "Option 파일을 찾을 수 없습니다." & ControlChars.NewLine & _
                     "파일이 존재하는지 확인 하십시오. 그렇지 않을 경우 프로그램을 재 설치 하십시오." & ControlChars.NewLine & ControlChars.NewLine & _
                     "경로: " & Path

            MsgBox(ErrStr, MsgBoxStyle.Critical, conErrorBoxTitle)
            Me.Close()
            Exit Sub
        End If

        ' Each SelectSingleNode below returns Nothing when an optionset or option is absent, and
        ' the next member access then throws. That jumps to the outer Catch, so none of the
        ' changes are saved.
        Try
            With MCPOptionSet

                'Active "General" optionset
                xmlNode = xmlDoc.SelectSingleNode("/optionsets/optionset[@name = 'General']")
                xmlNode.SelectSingleNode("option[@name = 'SignificantFigure']/@value").InnerText = .SignifiantFigures

                'Active "Line" optionset
                xmlNode = xmlDoc.SelectSingleNode("/optionsets/optionset[@name = 'Line']")
                xmlNode.SelectSingleNode("option[@name = 'LengthFactor']/@value").InnerText = .LengthFactor
                xmlNode.SelectSingleNode("option[@name = 'LineColor']/@value").InnerText = .LineColor
                xmlNode.SelectSingleNode("option[@name = 'LineWidth']/@value").InnerText = .LineWidth

                'Active "EXTEND" optionset
                xmlNode = xmlDoc.SelectSingleNode("/optionsets/optionset[@name = 'Extend']")
                xmlNode.SelectSingleNode("option[@name = 'MinLength']/@value").InnerText = .MinLength

                'Active "OFFSET" optionset
                xmlNode = xmlDoc.SelectSingleNode("/optionsets/optionset[@name = 'Offset']")

                ' Offset State stores 0 when cmdOffset1 is checked and 2 otherwise; no other value
                ' is written here.
                If cmdOffset1.Checked = True Then
                    xmlNode.SelectSingleNode("option[@name = 'Offset State']/@value").InnerText = 0
                Else
                    xmlNode.SelectSingleNode("option[@name = 'Offset State']/@value").InnerText = 2
                End If

                'Active "1DCheck" optionset
                xmlNode = xmlDoc.SelectSingleNode("/optionsets/optionset[@name = '1DCheck']")
                If CB_1DCheck.Checked = True Then
                    xmlNode.SelectSingleNode("option[@name = 'Check']/@value").InnerText = "1"
                Else
                    xmlNode.SelectSingleNode("option[@name = 'Check']/@value").InnerText = "0"
                End If

                'Active "BALLOON" optionset
                xmlNode = xmlDoc.SelectSingleNode("/optionsets/optionset[@name = 'Balloon']")
                xmlNode.SelectSingleNode("option[@name = 'SizeFactor']/@value").InnerText = .SizeFactor
                xmlNode.SelectSingleNode("option[@name = 'FontType']/@value").InnerText = .FontType
                xmlNode.SelectSingleNode("option[@name = 'AutoSize']/@value").InnerText = .AutoSize
                xmlNode.SelectSingleNode("option[@name = 'FontSize']/@value").InnerText = .FontSize
                xmlNode.SelectSingleNode("option[@name = 'FontColor']/@value").InnerText = .FontColor

                xmlNode.SelectSingleNode("option[@name = 'AxisT']/@value").InnerText = .axisT
                xmlNode.SelectSingleNode("option[@name = 'AxisL']/@value").InnerText = .axisL
                xmlNode.SelectSingleNode("option[@name = 'AxisH']/@value").InnerText = .axisH

                ' Only a failure in the Change flag is swallowed here, so the file is still saved
                ' with every other value.
                Try
                    If .ChangeBalloonValue = True Then
                        xmlNode.SelectSingleNode("option[@name = 'Change']/@value").InnerText = "1"
                    Else
                        xmlNode.SelectSingleNode("option[@name = 'Change']/@value").InnerText = "0"
                    End If
                Catch ex As Exception
                End Try
            End With

            xmlNode = Nothing

            'Save the document fragment.
            xmlDoc.Save(Path)

            ' The form closes after a successful save as well as after a failure, so this routine
            ' always ends with Me.Close().
            Me.Close()
        Catch ex As Exception

            ErrStr = "Option 파일의 내용에 오류가 존재합니다." & ControlChars.NewLine & _
                     "파일의 내용이 올바른 XML 형식이 아닙니다." & ControlChars.NewLine & _
                     "직접 수정하신 경우 수정내용이 올바르지 않습니다. 프로그램을 재 설치 하십시오."

            MessageBox.Show(ErrStr, "CarLine 옵션", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()

        End Try

        xmlNode = Nothing
        xmlDoc = Nothing
    End Sub

    ''' <summary>
    ''' Copies the current form inputs into MCPOptionSet. It runs before every mouse click, so edits
    ''' take effect on the next click. Val reads the leading number of a text and returns 0 for text
    ''' that is empty or not numeric.
    ''' </summary>
    Private Sub SettingCarLineOption()

        With MCPOptionSet
            ' LengthFactor is stored as typed, while the later numeric fields are divided by 1000;
            ' for example, "0.35" in txtLineWidth becomes 0.00035.
            .LengthFactor = Val(txtLengthFactor.Text)
            ' An unrecognised color name yields 0 through GetColorCode.
            .LineColor = GetColorCode(cboLineColor.Text)
            .LineWidth = Val(txtLineWidth.Text) / 1000

            .MinLength = Val(txtMinLength.Text) / 1000
            .SizeFactor = Val(txtBalloonSize.Text) / 1000

            .FontType = cboFontType.Text

            If chkFontSizeAuto.Checked = True Then
                .AutoSize = True
            Else
                .AutoSize = False
            End If

            .FontSize = Val(txtFontSize.Text) / 1000
            .FontColor = GetColorCode(cboFontColor.Text)

            ' A blank axis box falls back to its default letter T, L or H. The non-blank checks
            ' that follow exclude it, so each axis gets exactly one value.
            If tb_T.Text = "" Then .axisT = "T"
            If tb_L.Text = "" Then .axisL = "L"
            If tb_H.Text = "" Then .axisH = "H"

            If tb_T.Text <> "" Then .axisT = tb_T.Text
            If tb_L.Text <> "" Then .axisL = tb_L.Text
            If tb_H.Text <> "" Then .axisH = tb_H.Text

        End With

    End Sub

    ''SE Command Dynamic 할 경우에
    Private Sub igCommand_Activate()

        ' Performs the same document checks and view scan as SECommand_Activate, but without the
        ' progress popup and without clearing the locate filter, and it sets LocateMode to 2.
        Dim ErrStr As String

        'Car Line 실행 전 Active Document를 체크한다.
        If objApp.ActiveDocument.Type <> SolidEdgeConstants.DocumentTypeConstants.igDraftDocument Then
            ErrStr = "Solid Edge Application에 Draft 파일이 활성화 되어 있지 않습니다." & ControlChars.NewLine & _
            "Car Line을 생성할 Draft 파일을 오픈한 후 다시 시작 하십시오."

            ' End after the message stops the whole application at once, not just this command.
            MsgBox(ErrStr, MsgBoxStyle.Critical, conErrorBoxTitle)

            End
        End If

        'Set Current Process.
        'Current Document를 SheetMetal (Draft)로 설정
        objDftDoc = objApp.ActiveDocument

        'Get ActiveSheet & UOM
        objSheet = objDftDoc.ActiveSheet
        ' objSheet and objUOM are shared with the drawing routines and are refreshed on each
        ' activation.
        objUOM = objDftDoc.UnitsOfMeasure

        'Memorize CoordSys.
        colMCPCoorSys = New Collection

        'Draft 내의 모든 Solid Model로부터 Coordinate System 정보를 memorize한다.
        If objDftDoc.ModelLinks.Count = 0 Then

            ErrStr = "Draft 파일에서 Model Link 정보를 찾을 수 없습니다." & ControlChars.NewLine & _
            "오픈된 Sheet에 DrawingView가 존재하지 않거나, DrawingView와 Model 간의 링크가 끊어졌습니다."

            MsgBox(ErrStr, MsgBoxStyle.Critical, conErrorBoxTitle)
            End

        End If

        'Add new highlight.
        objDftDoc.HighlightSets.Add()

        objDocEvents = objApp.ActiveDocument.DocumentEvents()

        Dim i As Integer
        Dim objDrawLink As SolidEdgeDraft.ModelLink
        Dim iLinkCount As Integer
        'Get to work.
        iLinkCount = objDftDoc.ActiveSheet.DrawingViews.Count

        'All Drawing view에 설정된 Model의 Coordinate System을 찾는다.
        For i = 1 To iLinkCount
            ' Views whose model link cannot be read throw here and are skipped, so the remaining
            ' views are still processed.
            Try 'Drawing View가 Link된 Model이 존재하지 않으면 에러를 발생한다.
                objDrawLink = objDftDoc.ActiveSheet.DrawingViews.Item(i).ModelLink
                GetBasePart(objDrawLink)
            Catch ex As Exception
            End Try

            'CPU Release.
            System.GC.Collect()
            ' Collecting and pumping messages after each view keeps the form responsive during
            ' long scans.
            System.Windows.Forms.Application.DoEvents()
        Next i

        'Change mouse option.
        With SEMouse
            .DynamicsMode = False
            .EnabledMove = True
            .ScaleMode = 1
            .WindowTypes = 1
            .LocateMode = 2
        End With

        'Disalble opned button.
        SetButtonsToggle(0)
    End Sub

    'SECommand과 Mouse를 초기화 한다.
    Private Sub SECommand_Activate() Handles SECommand.Activate

        ' Handles the command's Activate event. It rejects anything but a Draft document, and also
        ' a Draft with no model links, ending the application in either case. It then rebuilds
        ' colMCPCoorSys from every drawing view on the active sheet while a topmost popup is
        ' shown.
        Dim ErrStr As String

        'Car Line 실행 전 Active Document를 체크한다.
        If objApp.ActiveDocument.Type <> SolidEdgeConstants.DocumentTypeConstants.igDraftDocument Then
            ErrStr = "Solid Edge Application에 Draft 파일이 활성화 되어 있지 않습니다." & ControlChars.NewLine & _
            "Car Line을 생성할 Draft 파일을 오픈한 후 다시 시작 하십시오."

            MsgBox(ErrStr, MsgBoxStyle.Critical, conErrorBoxTitle)

            End
        End If

        'Set Current Process.
        'Current Document를 SheetMetal (Draft)로 설정
        objDftDoc = objApp.ActiveDocument

        'Get ActiveSheet & UOM
        objSheet = objDftDoc.ActiveSheet
        objUOM = objDftDoc.UnitsOfMeasure

        'Memorize CoordSys.
        colMCPCoorSys = New Collection

        'Draft 내의 모든 Solid Model로부터 Coordinate System 정보를 memorize한다.
        If objDftDoc.ModelLinks.Count = 0 Then

            ErrStr = "Draft 파일에서 Model Link 정보를 찾을 수 없습니다." & ControlChars.NewLine & _
            "오픈된 Sheet에 DrawingView가 존재하지 않거나, DrawingView와 Model 간의 링크가 끊어졌습니다."

            ' End terminates the program here, so the popup below is only created once a Draft
            ' with model links is confirmed.
            MsgBox(ErrStr, MsgBoxStyle.Critical, conErrorBoxTitle)
            End

        End If

        'Show loading screen during process.
        Dim popupForm As FrmPopup = New FrmPopup()

        ' The instance was just created above, so this branch always runs, and the popup that is
        ' shown is the second instance.
        If popupForm IsNot Nothing Then
            popupForm.Close()
            popupForm = Nothing
            System.GC.Collect()
        End If

        popupForm = New FrmPopup()

        popupForm.TopMost = True
        popupForm.SetNoticeValue = "CarLine 정보를 확인중입니다." & ControlChars.NewLine & _
        "잠시만 기다려 주십시오."
        popupForm.Show()
        popupForm.ShowForm()

        'Add new highlight.
        objDftDoc.HighlightSets.Add()

        ' Re-read on every activation, so it always reflects the document active at that moment.
        objDocEvents = objApp.ActiveDocument.DocumentEvents()

        Dim i As Integer
        Dim objDrawLink As SolidEdgeDraft.ModelLink
        Dim iLinkCount As Integer
        'Get to work.
        iLinkCount = objDftDoc.ActiveSheet.DrawingViews.Count
        'All Drawing view에 설정된 Model의 Coordinate System을 찾는다.
        For i = 1 To iLinkCount
            ' DrawingViews is indexed from 1 to Count; an empty sheet skips the loop, leaving
            ' colMCPCoorSys empty.
            Try 'Drawing View가 Link된 Model이 존재하지 않으면 에러를 발생한다.
                objDrawLink = objDftDoc.ActiveSheet.DrawingViews.Item(i).ModelLink
                GetBasePart(objDrawLink)
            Catch ex As Exception
            End Try

            'CPU Release.
            System.GC.Collect()
            System.Windows.Forms.Application.DoEvents()
        Next i

        ' Clears any locate filter before the mouse settings below are applied. LocateMode is left
        ' as SECommandStart set it.
        SEMouse.ClearLocateFilter()

        'Change mouse option.
        With SEMouse
            .DynamicsMode = False
            .EnabledMove = True
            .ScaleMode = 1
            .WindowTypes = 1
        End With

        'Disalble opned button.
        SetButtonsToggle(0)

        ' Closing the popup is best effort; a failure here does not affect the command, which is
        ' already active.
        Try
            popupForm.Close()
            popupForm = Nothing
        Catch ex As Exception
        End Try

    End Sub

    'Mouse Click할 시작
    Private Sub igMouse_MouseClick(ByVal sButton As Short, ByVal sShift As Short, ByVal dX As Double, ByVal dY As Double, ByVal dZ As Double, ByVal pWindowDispatch As Object, ByVal lKeyPointType As Integer, ByVal pGraphicDispatch As Object) Handles SEMouse.MouseClick

        'LeftClick이 아닐경우 빠져 나갑니다.
        If sButton <> 1 Then Exit Sub

        ' The form's TopMost state is captured on entry and reapplied, with its label, after the
        ' step runs.
        Dim TopMostStep As Boolean = False

        If Me.TopMost Then
            TopMostStep = True
        End If

        ' While BolCreated is True, clicks are ignored; a click that gets past this point leaves
        ' it False at the end.
        If BolCreated = True Then Exit Sub

        '입력된 옵션값 Setting
        Call SettingCarLineOption()

        Try
            ' ProcessStep chooses which stage receives the located graphic; the extend and offset
            ' stages also take the click coordinates. A value with no Case does nothing.
            Select Case ProcessStep
                Case ProcessID.DrawCarLine
                    DrawCarLine(pGraphicDispatch, txtDropDown.Text)

                Case ProcessID.ExtendReady
                    ExtendReady(pGraphicDispatch)

                Case ProcessID.ExtendProcess
                    ExtendPrepare(pGraphicDispatch, dX, dY)

                Case ProcessID.ExtendCompleted
                    ExtendComplete(pGraphicDispatch, dX, dY)

                Case ProcessID.OffsetReady
                    OffsetPrepare(pGraphicDispatch)

                Case ProcessID.OffsetCompleted
                    OffsetProcess(pGraphicDispatch, dX, dY)

                Case ProcessID.BalloonReady
                    CreateBalloon(pGraphicDispatch, dX, dY, tb_T.Text, tb_L.Text, tb_H.Text, Me)

            End Select
        Catch ex As Exception
            ' Any exception from a stage is reduced to this notice, so the click handler itself
            ' never throws.
            lb_Notice.Text = "Solid Edge 정보 읽기 실패"
        End Try
        'CarLIne 생성이 완료되면 아래의 순서로 실행됩니다.
        'Command Start (Part Select Command) -> Mouse Click -> OnUpdate -> OnCancel -> Command Stop

        If TopMostStep = True Then
            TopMost = True
            llTopMost.Text = "&Top Most - On"
            llTopMost.ForeColor = Color.Blue
        Else
            Me.TopMost = False
            llTopMost.Text = "&Top Most - Off"
            llTopMost.ForeColor = Color.Black
        End If

        BolCreated = False

    End Sub

    '커맨드 시작
    Private Sub SECommandStart(Optional ByVal initForm As Boolean = False)
        ' When initForm is True, the built-in part select command is started. Otherwise a new
        ' command object is created, its mouse is configured and the command is started;
        ' SECommand_Activate handles its Activate event.
        Try
            '' 커맨드 시작시에 PreFilter를 등록 아래 구문이 없으면 Form에 있는 Control과 관련된 이벤트가 작동하지 않습니다.
            MessageFilter.Register()

            If (initForm) Then
                '' Form이 로드될때 초기화
                objApp.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.sePartSelectCommand)
            Else
                '' CarLine이 이미 실행중이라면 다시 커맨드를 실행
                SECommand = objApp.CreateCommand(2)
                ' Assigning through the WithEvents fields attaches the MouseClick and Activate
                ' handlers to the new objects.
                SEMouse = SECommand.Mouse

                With SEMouse
                    .DynamicsMode = False
                    .EnabledMove = True
                    .ScaleMode = 1
                    .WindowTypes = 1
                    .LocateMode = 2
                End With

                ' Letting Solid Edge finish idle processing before Start lets the new command
                ' begin from a settled state.
                objApp.DoIdle()
                SECommand.Start()
            End If
        Catch ex As Exception
            ' On any failure the code falls back to the part select command and shows the
            ' read-failure notice.
            objApp.StartCommand(SolidEdgeFramework.SolidEdgeCommandConstants.sePartSelectCommand)
            lb_Notice.Text = "Solid Edge 정보 읽기 실패"
        End Try

        ' Revoke runs after both branches and after the Catch, so the filter registered above is
        ' released each time.
        MessageFilter.Revoke()
    End Sub

    '정보 버튼 클릭
    Private Sub PB_Information_Click(sender As System.Object, e As System.EventArgs) Handles PB_Information.Click
        ' The guide is expected in the Data folder under the application directory. Process.Start
        ' opens it with the program associated with PDF files, and a missing file raises an
        ' exception from this handler.
        Dim strFullPath As String = My.Application.Info.DirectoryPath & "\Data" & "\CarLine_Guide.pdf"

        System.Diagnostics.Process.Start(strFullPath)
    End Sub
End Class
End Namespace
