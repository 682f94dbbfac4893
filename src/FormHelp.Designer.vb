<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormHelp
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
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(456, 220)
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "ブログのユーザーIDを集め、UserList.txt に保存します。" & vbCrLf & vbCrLf & _
            "・数値の欄: ページを読み込んでから解析するまでの待ち時間 (ミリ秒) です。" & vbCrLf & _
            "・文字の欄: 検索する語です。" & vbCrLf & _
            "・[実行/再開]: 初回は収集方法を選んで開始し、中止後は続きから再開します。" & vbCrLf & _
            "・[一時中止]: 今のページの後で止め、それまでのIDを UserList.txt に保存します。" & vbCrLf & vbCrLf & _
            "収集方法" & vbCrLf & _
            "・検索ページから収集: 検索語のブロガー検索を「次へ」でたどります。" & vbCrLf & _
            "・UrlList.txt のページから収集: UrlList.txt (Shift-JIS、1行に1つのURL) の各ページのリンクからIDを集めます。" & vbCrLf & vbCrLf & _
            "UrlList.txt と UserList.txt は起動したフォルダーに置きます。" & vbCrLf & _
            "起動時の引数に /a を付けると、前回選んだ収集方法ですぐに実行します。"
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(393, 240)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 0
        Me.ButtonClose.Text = "閉じる"
        '
        'FormHelp
        '
        Me.AcceptButton = Me.ButtonClose
        Me.CancelButton = Me.ButtonClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 275)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormHelp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ヘルプ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ButtonClose As System.Windows.Forms.Button

End Class
