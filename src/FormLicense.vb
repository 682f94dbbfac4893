''' <summary>
''' ライセンスキーの入力
''' </summary>
Public Class FormLicense

    Private Sub FormLicense_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        TextBoxCode.Text = My.Settings.Code
        ' Setting NumericUpDown.Value throws when the saved birthday lies outside that control's
        ' Minimum to Maximum range.
        NumericUpDownYear.Value = My.Settings.birthdayYear
        NumericUpDownMonth.Value = My.Settings.birthdayMonth
        NumericUpDownDay.Value = My.Settings.birthdayDay
    End Sub

    ''' <summary>
    ''' OK: 入力のまま保存します。空のキーは試用版として扱われます。
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        ' There is no My.Settings.Save here, unlike in Form2, so the key and birthday stay in
        ' memory until something else saves them.
        My.Settings.Code = TextBoxCode.Text
        My.Settings.birthdayYear = CInt(NumericUpDownYear.Value)
        My.Settings.birthdayMonth = CInt(NumericUpDownMonth.Value)
        My.Settings.birthdayDay = CInt(NumericUpDownDay.Value)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
