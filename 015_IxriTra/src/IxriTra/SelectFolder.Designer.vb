Namespace IxriTra
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectFolder
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.C1TextBox1 = New C1.Win.C1Input.C1TextBox()
        Me.C1Label1 = New C1.Win.C1Input.C1Label()
        Me.C1Button1 = New C1.Win.C1Input.C1Button()
        Me.C1CheckBox1 = New C1.Win.C1Input.C1CheckBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.C1Button2 = New C1.Win.C1Input.C1Button()
        Me.C1Button3 = New C1.Win.C1Input.C1Button()
        CType(Me.C1TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1TextBox1
        '
        Me.C1TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.C1TextBox1.Location = New System.Drawing.Point(83, 12)
        Me.C1TextBox1.Name = "C1TextBox1"
        Me.C1TextBox1.Size = New System.Drawing.Size(366, 19)
        Me.C1TextBox1.TabIndex = 0
        Me.C1TextBox1.Tag = Nothing
        '
        'C1Label1
        '
        Me.C1Label1.AutoSize = True
        Me.C1Label1.BackColor = System.Drawing.Color.Transparent
        Me.C1Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1Label1.ForeColor = System.Drawing.Color.Black
        Me.C1Label1.Location = New System.Drawing.Point(12, 14)
        Me.C1Label1.Name = "C1Label1"
        Me.C1Label1.Size = New System.Drawing.Size(65, 12)
        Me.C1Label1.TabIndex = 1
        Me.C1Label1.Tag = Nothing
        Me.C1Label1.Value = "선택위치"
        '
        'C1Button1
        '
        Me.C1Button1.Location = New System.Drawing.Point(455, 12)
        Me.C1Button1.Name = "C1Button1"
        Me.C1Button1.Size = New System.Drawing.Size(75, 22)
        Me.C1Button1.TabIndex = 2
        Me.C1Button1.Text = "폴더선택"
        Me.C1Button1.UseVisualStyleBackColor = True
        '
        'C1CheckBox1
        '
        Me.C1CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.C1CheckBox1.BorderColor = System.Drawing.Color.Transparent
        Me.C1CheckBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.C1CheckBox1.Location = New System.Drawing.Point(83, 37)
        Me.C1CheckBox1.Name = "C1CheckBox1"
        Me.C1CheckBox1.Padding = New System.Windows.Forms.Padding(1)
        Me.C1CheckBox1.Size = New System.Drawing.Size(162, 24)
        Me.C1CheckBox1.TabIndex = 3
        Me.C1CheckBox1.Text = "다운로드 후 파일 열기"
        Me.C1CheckBox1.UseVisualStyleBackColor = False
        Me.C1CheckBox1.Value = Nothing
        '
        'C1Button2
        '
        Me.C1Button2.Location = New System.Drawing.Point(83, 67)
        Me.C1Button2.Name = "C1Button2"
        Me.C1Button2.Size = New System.Drawing.Size(174, 22)
        Me.C1Button2.TabIndex = 4
        Me.C1Button2.Text = "확인"
        Me.C1Button2.UseVisualStyleBackColor = True
        '
        'C1Button3
        '
        Me.C1Button3.Location = New System.Drawing.Point(275, 67)
        Me.C1Button3.Name = "C1Button3"
        Me.C1Button3.Size = New System.Drawing.Size(174, 22)
        Me.C1Button3.TabIndex = 5
        Me.C1Button3.Text = "취소"
        Me.C1Button3.UseVisualStyleBackColor = True
        '
        'SelectFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 97)
        Me.Controls.Add(Me.C1Button3)
        Me.Controls.Add(Me.C1Button2)
        Me.Controls.Add(Me.C1CheckBox1)
        Me.Controls.Add(Me.C1Button1)
        Me.Controls.Add(Me.C1Label1)
        Me.Controls.Add(Me.C1TextBox1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(550, 150)
        Me.MinimizeBox = False
        Me.Name = "SelectFolder"
        Me.Text = "다운로드 폴더 지정"
        Me.TopMost = True
        CType(Me.C1TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1TextBox1 As C1.Win.C1Input.C1TextBox
    Friend WithEvents C1Label1 As C1.Win.C1Input.C1Label
    Friend WithEvents C1Button1 As C1.Win.C1Input.C1Button
    Friend WithEvents C1CheckBox1 As C1.Win.C1Input.C1CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents C1Button2 As C1.Win.C1Input.C1Button
    Friend WithEvents C1Button3 As C1.Win.C1Input.C1Button
End Class
End Namespace
