Partial Public Class LicenseDialog

    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Line1 As System.Windows.Forms.Label
    Friend WithEvents Line2 As System.Windows.Forms.Label
    Friend WithEvents lblLicenseComment As System.Windows.Forms.Label
    Friend WithEvents picWarning As System.Windows.Forms.PictureBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents lblCommentTitle As System.Windows.Forms.Label
    Friend WithEvents lblSupportTitle As System.Windows.Forms.Label
    Friend WithEvents lblSupport As System.Windows.Forms.Label
    Friend WithEvents cmdReg As System.Windows.Forms.Button
    Friend WithEvents cmdCancle As System.Windows.Forms.Button
    Friend WithEvents btnCopyCPUCode As System.Windows.Forms.Button
    Friend WithEvents lbBackToDate As System.Windows.Forms.Label
    Friend WithEvents _grdInfo As System.Windows.Forms.DataGridView
    Friend WithEvents lblCopyright As System.Windows.Forms.Label

    '참고 : 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseDialog))
        Me.lblLicenseComment = New System.Windows.Forms.Label
        Me.picWarning = New System.Windows.Forms.PictureBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.lblCommentTitle = New System.Windows.Forms.Label
        Me.lblSupport = New System.Windows.Forms.Label
        Me.lblSupportTitle = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.Line2 = New System.Windows.Forms.Label
        Me.cmdReg = New System.Windows.Forms.Button
        Me.cmdCancle = New System.Windows.Forms.Button
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.btnCopyCPUCode = New System.Windows.Forms.Button
        Me.lbBackToDate = New System.Windows.Forms.Label
        Me._grdInfo = New System.Windows.Forms.DataGridView
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._grdInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLicenseComment
        '
        Me.lblLicenseComment.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseComment.Location = New System.Drawing.Point(48, 12)
        Me.lblLicenseComment.Name = "lblLicenseComment"
        Me.lblLicenseComment.Size = New System.Drawing.Size(312, 27)
        Me.lblLicenseComment.TabIndex = 1
        '
        'picWarning
        '
        Me.picWarning.Image = CType(resources.GetObject("picWarning.Image"), System.Drawing.Image)
        Me.picWarning.Location = New System.Drawing.Point(8, 8)
        Me.picWarning.Name = "picWarning"
        Me.picWarning.Size = New System.Drawing.Size(32, 32)
        Me.picWarning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picWarning.TabIndex = 2
        Me.picWarning.TabStop = False
        '
        'lblComment
        '
        Me.lblComment.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComment.Location = New System.Drawing.Point(56, 152)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(312, 56)
        Me.lblComment.TabIndex = 3
        Me.lblComment.Text = "라이센스 코드 문의 시, 상기 프로그램 명과 버전, 사용 요청코드를 필수로 알려 주십시오."
        '
        'lblCommentTitle
        '
        Me.lblCommentTitle.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblCommentTitle.Location = New System.Drawing.Point(8, 152)
        Me.lblCommentTitle.Name = "lblCommentTitle"
        Me.lblCommentTitle.Size = New System.Drawing.Size(40, 16)
        Me.lblCommentTitle.TabIndex = 4
        Me.lblCommentTitle.Text = "참고 :"
        '
        'lblSupport
        '
        Me.lblSupport.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupport.Location = New System.Drawing.Point(56, 208)
        Me.lblSupport.Name = "lblSupport"
        Me.lblSupport.Size = New System.Drawing.Size(296, 32)
        Me.lblSupport.TabIndex = 5
        Me.lblSupport.Text = "(주)예시상사- support@vendor.example" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(전화) 000-000-0000  (팩스) 000-000-0001"
        '
        'lblSupportTitle
        '
        Me.lblSupportTitle.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblSupportTitle.Location = New System.Drawing.Point(8, 208)
        Me.lblSupportTitle.Name = "lblSupportTitle"
        Me.lblSupportTitle.Size = New System.Drawing.Size(40, 16)
        Me.lblSupportTitle.TabIndex = 7
        Me.lblSupportTitle.Text = "문의 :"
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.Gray
        Me.Line1.Location = New System.Drawing.Point(375, 6)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1, 240)
        Me.Line1.TabIndex = 8
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.Color.White
        Me.Line2.Location = New System.Drawing.Point(376, 6)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1, 240)
        Me.Line2.TabIndex = 9
        '
        'cmdReg
        '
        Me.cmdReg.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdReg.Location = New System.Drawing.Point(383, 48)
        Me.cmdReg.Name = "cmdReg"
        Me.cmdReg.Size = New System.Drawing.Size(112, 27)
        Me.cmdReg.TabIndex = 13
        Me.cmdReg.Text = "등록하기"
        '
        'cmdCancle
        '
        Me.cmdCancle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancle.Location = New System.Drawing.Point(383, 81)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(112, 27)
        Me.cmdCancle.TabIndex = 15
        Me.cmdCancle.Text = "등록취소"
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(384, 226)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(112, 16)
        Me.lblCopyright.TabIndex = 16
        Me.lblCopyright.Text = "(C) 2007 SYVODEX"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCopyCPUCode
        '
        Me.btnCopyCPUCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCopyCPUCode.Location = New System.Drawing.Point(383, 114)
        Me.btnCopyCPUCode.Name = "btnCopyCPUCode"
        Me.btnCopyCPUCode.Size = New System.Drawing.Size(112, 27)
        Me.btnCopyCPUCode.TabIndex = 17
        Me.btnCopyCPUCode.Text = "요청코드 복사"
        '
        'lbBackToDate
        '
        Me.lbBackToDate.AutoSize = True
        Me.lbBackToDate.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBackToDate.ForeColor = System.Drawing.Color.Red
        Me.lbBackToDate.Location = New System.Drawing.Point(57, 185)
        Me.lbBackToDate.Name = "lbBackToDate"
        Me.lbBackToDate.Size = New System.Drawing.Size(13, 14)
        Me.lbBackToDate.TabIndex = 18
        Me.lbBackToDate.Text = "-"
        Me.lbBackToDate.Visible = False
        '
        '_grdInfo
        '
        Me._grdInfo.AllowUserToAddRows = False
        Me._grdInfo.AllowUserToDeleteRows = False
        Me._grdInfo.ColumnHeadersHeight = 20
        Me._grdInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me._grdInfo.ColumnHeadersVisible = False
        Me._grdInfo.Location = New System.Drawing.Point(8, 48)
        Me._grdInfo.Name = "_grdInfo"
        Me._grdInfo.RowHeadersVisible = False
        Me._grdInfo.RowTemplate.Height = 18
        Me._grdInfo.RowTemplate.ReadOnly = True
        Me._grdInfo.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me._grdInfo.Size = New System.Drawing.Size(358, 93)
        Me._grdInfo.TabIndex = 19
        '
        'LicenseDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(504, 251)
        Me.Controls.Add(Me._grdInfo)
        Me.Controls.Add(Me.lbBackToDate)
        Me.Controls.Add(Me.btnCopyCPUCode)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.cmdCancle)
        Me.Controls.Add(Me.cmdReg)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.lblSupportTitle)
        Me.Controls.Add(Me.lblSupport)
        Me.Controls.Add(Me.lblCommentTitle)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.picWarning)
        Me.Controls.Add(Me.lblLicenseComment)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License Manager"
        CType(Me.picWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._grdInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
