''' <summary>
''' ヘルプ
''' </summary>
Public Class FormHelp

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonClose.Click
        ' Closing is this form's only action; the driver reads the text and then clicks here.
        Me.Close()
    End Sub

End Class
