''' <summary>
''' 収集方法の指定
''' </summary>
Public Class Form2

    ''' <summary>対象ユーザー</summary>
    Public ReadOnly Property TargetUser() As String
        Get
            Return TextBox1.Text
        End Get
    End Property

    ''' <summary>収集方法</summary>
    Public ReadOnly Property CollectUserType() As COLLECT_USER_TYPE
        Get
            ' Only a checked file-read button gives FILE_READ; any other state of the buttons
            ' counts as ALL.
            If RadioButtonFileRead.Checked Then
                Return COLLECT_USER_TYPE.FILE_READ
            End If
            Return COLLECT_USER_TYPE.ALL
        End Get
    End Property

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        TextBox1.Text = My.Settings.TargetUser
        ' Each button is set from the saved value, so the dialog opens on the choice last
        ' confirmed with OK.
        RadioButtonAll.Checked = (My.Settings.CollectUserType = COLLECT_USER_TYPE.ALL)
        RadioButtonFileRead.Checked = (My.Settings.CollectUserType = COLLECT_USER_TYPE.FILE_READ)
    End Sub

    ''' <summary>
    ''' OK: 指定を保存します (自動起動 /a のときはこの値で実行します)。
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        ' Saving comes before DialogResult is set, so the choice persists even if the form closes
        ' at once; a start with /a reads these saved values.
        My.Settings.TargetUser = TargetUser
        My.Settings.CollectUserType = CollectUserType
        My.Settings.Save()
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
