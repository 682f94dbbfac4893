''' <summary>
''' 試用版の待ち時間。数秒で自動的に閉じます。
''' </summary>
Public Class FormLicenseSleep

    Private Sub FormLicenseSleep_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        ' 表示のたびに待ち時間を数え直す
        If Me.Visible Then
            Timer1.Start()
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' Stopping first keeps a later Tick from closing the form again; the wait is one Timer1
        ' interval.
        Timer1.Stop()
        Me.Close()
    End Sub

End Class
