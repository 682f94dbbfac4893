''' <summary>
''' デバッグ用のユーティリティ
''' </summary>
Public Class DebugUtil

    ''' <summary>
    ''' 例外の内容をトレース出力に書きます。ダイアログは出さないので無人の実行も止まりません。
    ''' </summary>
    Public Shared Sub CatchException(ByVal ex As Exception)
        Trace.WriteLine(ex.Message & vbCrLf & ex.StackTrace)
    End Sub

End Class
