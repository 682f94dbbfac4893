<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLicense
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelText = New System.Windows.Forms.Label
        Me.TextBoxCode = New System.Windows.Forms.TextBox
        Me.LabelBirthday = New System.Windows.Forms.Label
        Me.NumericUpDownYear = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownMonth = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownDay = New System.Windows.Forms.NumericUpDown
        Me.ButtonOK = New System.Windows.Forms.Button
        CType(Me.NumericUpDownYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelText
        '
        Me.LabelText.AutoSize = True
        Me.LabelText.Location = New System.Drawing.Point(12, 12)
        Me.LabelText.Name = "LabelText"
        Me.LabelText.Text = "ライセンスキーを入力してください。"
        '
        'TextBoxCode
        '
        Me.TextBoxCode.Location = New System.Drawing.Point(14, 34)
        Me.TextBoxCode.Name = "TextBoxCode"
        Me.TextBoxCode.Size = New System.Drawing.Size(300, 19)
        Me.TextBoxCode.TabIndex = 0
        '
        'LabelBirthday
        '
        Me.LabelBirthday.AutoSize = True
        Me.LabelBirthday.Location = New System.Drawing.Point(12, 66)
        Me.LabelBirthday.Name = "LabelBirthday"
        Me.LabelBirthday.Text = "生年月日 (年 / 月 / 日)"
        '
        'NumericUpDownYear
        '
        Me.NumericUpDownYear.Location = New System.Drawing.Point(14, 86)
        Me.NumericUpDownYear.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumericUpDownYear.Name = "NumericUpDownYear"
        Me.NumericUpDownYear.Size = New System.Drawing.Size(60, 19)
        Me.NumericUpDownYear.TabIndex = 1
        '
        'NumericUpDownMonth
        '
        Me.NumericUpDownMonth.Location = New System.Drawing.Point(80, 86)
        Me.NumericUpDownMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDownMonth.Name = "NumericUpDownMonth"
        Me.NumericUpDownMonth.Size = New System.Drawing.Size(45, 19)
        Me.NumericUpDownMonth.TabIndex = 2
        '
        'NumericUpDownDay
        '
        Me.NumericUpDownDay.Location = New System.Drawing.Point(131, 86)
        Me.NumericUpDownDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.NumericUpDownDay.Name = "NumericUpDownDay"
        Me.NumericUpDownDay.Size = New System.Drawing.Size(45, 19)
        Me.NumericUpDownDay.TabIndex = 3
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(239, 120)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 4
        Me.ButtonOK.Text = "OK"
        '
        'FormLicense
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(326, 155)
        Me.Controls.Add(Me.LabelText)
        Me.Controls.Add(Me.TextBoxCode)
        Me.Controls.Add(Me.LabelBirthday)
        Me.Controls.Add(Me.NumericUpDownYear)
        Me.Controls.Add(Me.NumericUpDownMonth)
        Me.Controls.Add(Me.NumericUpDownDay)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ライセンス認証"
        CType(Me.NumericUpDownYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelText As System.Windows.Forms.Label
    Friend WithEvents TextBoxCode As System.Windows.Forms.TextBox
    Friend WithEvents LabelBirthday As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonOK As System.Windows.Forms.Button

End Class
