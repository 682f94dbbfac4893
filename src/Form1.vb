' Drives an embedded WebBrowser through a list of pages on a blog site and collects the account
' IDs linked from them into UserList.txt, one per line. The list is either one search-results URL
' built from TextBox1's word or the lines of UrlList.txt. DoProcess loads the list and DoNext
' picks the next page or entry and navigates; DocumentCompleted then arms Timer1, whose tick runs
' ParsePage, which harvests IDs, finds the next page and calls DoNext again, so a run is a chain
' of events rather than one call. Button1.Enabled doubles as the paused flag that breaks that
' chain, and the index fields keep the position so a resume continues where it stopped. Startup
' checks a license code held in settings and, without a valid one, counts trial starts and caps
' trial runs at 100 collected IDs.
Imports System.IO
Imports System.Text

Public Class Form1

#Region " フィールド定義 "
    ''' <summary>
    ''' 試用版ならFalse
    ''' </summary>
    ''' <remarks></remarks>
    Const IS_PREMIUM As Boolean = False

    ''' <summary>
    ''' 最低値
    ''' </summary>
    ''' <remarks></remarks>
    ReadOnly MINIMUM_VALUE As Decimal = 5000

    ''' <summary>場所や会社によって変わる</summary>
    Const KEY_VALUE As String = "Enter_Key36"
    ''' <summary>場所や会社で変わることはないはず</summary>
    Const AN_VALUE As String = "Open_Key_Normal_051"
    ''' <summary>場所や会社で変わることはないはず</summary>
    Const AN_VALUE_PREMIUM As String = "Open_Key_Premium_81"

    ''' <summary>
    ''' アプリケーション名
    ''' </summary>
    ''' <remarks></remarks>
    Dim PRODUCT_NAME As String = Application.ProductName
    ''' <summary>
    ''' Title format in which {0} is the 1-based entry number and {1} the entry count. Form1_Load
    ''' rebuilds it from the title after the license check, so the trial tag stays visible while a
    ''' run is going.
    ''' </summary>
    Dim ME_TEXT As String = PRODUCT_NAME & " [ {0}/{1} ]"

    ''' <summary>
    ''' Page counter within the current list entry. It is 0 on the entry's first page, DoNext raises
    ''' it for each further page, and it is -1 only before the first navigation. ParsePage builds
    ''' the next page number as this value plus 2.
    ''' </summary>
    Dim currentIndex As Long = -1
    ''' <summary>
    ''' Lines of the list loaded by ReadUserInfo; each entry is a starting URL.
    ''' </summary>
    Dim originalUserList() As String
    ''' <summary>
    ''' Entry count. DoNext finishes the run once originalCurrentIndex reaches this value minus 1.
    ''' </summary>
    Dim originalMaxCount As Long = 0
    ''' <summary>
    ''' Index of the entry being processed. It stays -1 until the list is loaded and the first entry
    ''' opened, so DoProcess and OnOff use it to tell a fresh start from a resume.
    ''' </summary>
    Dim originalCurrentIndex As Long = -1
    Dim userList() As String
    ''' <summary>
    ''' This starts with CRLF so that every saved ID, including the first, sits between two CRLFs.
    ''' The duplicate test in ParsePage depends on that.
    ''' </summary>
    Dim collectedIds As String = vbCrLf
    ''' <summary>
    ''' URL that DoNext opens next within the same entry, set by ParsePage for a next page or a
    ''' reload. Empty means go on to the next entry.
    ''' </summary>
    Dim nextPageUrl As String = String.Empty
    ''' <summary>
    ''' The search page last reloaded without asking. If it fails again, the user is asked.
    ''' </summary>
    Dim reloadedUrl As String = String.Empty
    ''' <summary>
    ''' Anchor of the next-page link found by the last ParsePage, cleared at the start of each
    ''' parse.
    ''' </summary>
    Dim nextUrlElem As mshtml.IHTMLElement = Nothing
    ''' <summary>
    ''' New IDs collected in this session across all entries. ParsePage checks the license at
    ''' exactly 100 and stops trial runs past that count.
    ''' </summary>
    Dim collectUserCount As Integer = 0

    Private targetMode As COLLECT_USER_TYPE
    ''' <summary>
    ''' Text that an anchor's outerHTML must contain to count as an account link; ReadUserInfo sets
    ''' it for both modes.
    ''' </summary>
    Dim checkTarget As String = String.Empty

#End Region

#Region " フォームイベント "
    ''' <summary>
    ''' Starts a run, or resumes one that Button2 paused; DoProcess decides which of the two it is.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OnOff(True)

    End Sub

    ''' <summary>
    ''' Pauses the run. OnOff(False) re-enables Button1, which makes the next DoNext return without
    ''' navigating, and saves the IDs collected so far.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OnOff(False)

    End Sub
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps Panel1 tracking the form height, less a fixed 65 pixels.
        Panel1.Height = Me.Height - 65
    End Sub
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Button1.Focus()

    End Sub

    ''' <summary>
    ''' コースとユーザー指定の読み込み
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadUserInfo() As Boolean
        ' Returns False when the dialog is cancelled or reading fails. DoProcess then starts
        ' nothing and originalCurrentIndex stays -1, so the next start asks again.
        Try
            Dim userId As String = ""

            'コースとユーザーの設定
            If My.Settings.AutoKidou = False Then
                ' Interactive start, where Form2 supplies the target user and the mode. With /a on
                ' the command line the saved settings are used instead and no dialog appears.
                If (Form2.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
                    Return False
                End If
                userId = Form2.TargetUser
                targetMode = Form2.CollectUserType
            Else
                userId = My.Settings.TargetUser
                targetMode = My.Settings.CollectUserType
            End If

            'ユーザーリストの読み込み
            Dim strUserList As String = String.Empty
            If targetMode = COLLECT_USER_TYPE.ALL Then
                checkTarget = "http://yaplog.jp/"
                ' Search mode: the list is a single search-results URL for TextBox1's word on page
                ' 1. The box is locked because ParsePage rebuilds the later page URLs from the
                ' same text.
                strUserList = "http://www.yaplog.jp/yaplog/SearchBlogger.blog?word=" & TextBox1.Text & "&currentPage=1"
                TextBox1.Enabled = False
            ElseIf targetMode = COLLECT_USER_TYPE.FILE_READ Then
                checkTarget = "http://yaplog.jp/"
                ' File mode reads one starting URL per line as Shift-JIS. A missing file throws
                ' and lands in the Catch below.
                strUserList = File.ReadAllText("UrlList.txt", Encoding.GetEncoding("Shift-JIS")).Trim
            End If
            ' Splitting on CRLF with empty entries removed drops blank lines. If targetMode is
            ' neither mode, the list stays empty, originalMaxCount is 0 and the first DoNext
            ' finishes at once.
            originalUserList = strUserList.Split(New String() {vbCrLf}, System.StringSplitOptions.RemoveEmptyEntries)
            ReDim userList(originalUserList.Length - 1)
            originalUserList.CopyTo(userList, 0) '← Arrayクラスのコピーメソッド
            originalMaxCount = originalUserList.GetLongLength(0)
            Return True

        Catch ex As Exception
            MessageBox.Show("UrlList.txt が見つからないか、読み込みに失敗しました。")
            Return False
        End Try

    End Function

    Private Sub WriteUserInfo()
        ' Overwrites the file with every ID collected so far. Trim drops the leading CRLF of
        ' collectedIds and one CRLF ends the last line, so a run that collected nothing writes a
        ' single line break.
        File.WriteAllText("UserList.txt", collectedIds.Trim & vbCrLf)
    End Sub

    ''' <summary>
    ''' 認証
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Ninsyou(ByVal str As String, ByVal str2 As String) As Boolean

        ' A code passes only if it is 32 characters long and decrypts, under a key built from
        ' str2, to AN_VALUE.
        If String.IsNullOrEmpty(str.Trim) Then Return False
        If str.Length <> 32 Then Return False

        ' The key is str2, then KEY_VALUE, then str2 reversed. A birthday of 1980-03-05 gives str2
        ' 19800305 and a key of 19800305, KEY_VALUE, 50300891. The reversal reads from list, which
        ' is taken before str2 is extended.
        Dim list() As Char = str2.ToCharArray

        str2 = str2 & KEY_VALUE
        For li As Integer = list.Length - 1 To 0 Step -1
            str2 = str2 & list(li)
        Next

        Dim strValue As String = ""
        strValue = EncryptUtil.DecryptString(str, str2)

        Return strValue = AN_VALUE
    End Function

    Private Function NinsyouCheck()
        ' Builds the year-month-day key part from the saved birthday. Month and day are padded to
        ' two digits, and the year is used as stored.
        Dim str As String = My.Settings.Code
        Dim str2 As String = My.Settings.birthdayYear.ToString & My.Settings.birthdayMonth.ToString.PadLeft(2, "0"c) & _
        My.Settings.birthdayDay.ToString.PadLeft(2, "0"c)
        Return Ninsyou(str, str2)
    End Function

    Private Sub Ninsyou2()

        ' Startup license check. While the saved code fails, FormLicense is shown up to three
        ' times, and an empty code after the dialog ends the loop at once.
        Try

            Dim counter As Integer = 0


            Dim kikan As Boolean = True

            ' counter goes 1, 2, 3 with a dialog each time. The fourth failed check makes it 4 and
            ' leaves the loop with kikan False.
            Do While NinsyouCheck() = False
                kikan = True
                counter = counter + 1
                If counter > 3 Then
                    kikan = False
                    Exit Do
                End If

                FormLicense.LabelText.Text = "ライセンスキーを入力してください。[ " & counter & "回目]"
                FormLicense.ShowDialog()
                If String.IsNullOrEmpty(My.Settings.Code) Then
                    kikan = False
                    Exit Do
                End If
            Loop

            ' Without a license, the start count from GetKKType decides. At 30 or more the form
            ' closes; below that the count is raised and the title gets the trial tag that
            ' ParsePage later looks for.
            If kikan = False Then
                Dim kaisu As Integer = GetKKType()

                If kaisu >= 30 Then
                    MessageBox.Show("ライセンスキーが違います。起動回数の上限に達しましたので終了します。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Close()
                    Exit Sub
                Else
                    AddKKType()
                    MessageBox.Show("ライセンスキーが違います。試用版として起動します。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Text = Me.Text & " 【試用版】"
                End If
            Else
                ' A valid code resets the trial start count to 0.
                My.Settings.KKType = ""
            End If

            My.Settings.Save()

        Catch ex As Exception
            MessageBox.Show("起動処理でエラーが発生しました。アプリケーションを終了します。" & vbCrLf & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End Try

    End Sub

    Private Sub Ninsyou3()
        Try
            ' Runs at every start and resume, so an unlicensed run sees FormLicenseSleep before
            ' the list is loaded or continued. Errors here are ignored and the run still goes on.
            If NinsyouCheck() = False AndAlso
                Me.WebBrowser1.IsDisposed = False Then
                FormLicenseSleep.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function Ninsyou4()
        Try
            ' Called when the collected count reaches 100. Without a valid code it saves the IDs
            ' collected so far, exits the application and returns False so ParsePage stops; any
            ' error also exits.
            If NinsyouCheck() = False Then
                MessageBox.Show("試用版の使用回数制限に達しました。処理を終了します。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WriteUserInfo()
                Application.Exit()
                Return False
            End If
            Return True
        Catch ex As Exception
            Application.Exit()
            Return False
        End Try
    End Function

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            '自動起動かどうかの確認
            Try
                ' AutoKidou is reset on every load and set only when the first command-line
                ' argument is exactly /a, so a saved True from an earlier run never starts a run
                ' by itself.
                My.Settings.AutoKidou = False
                If My.Application.CommandLineArgs.Count > 0 Then
                    If My.Application.CommandLineArgs(0) = "/a" Then
                        My.Settings.AutoKidou = True
                    End If
                End If
            Catch ex As Exception

            End Try

            Me.Text = PRODUCT_NAME

            Ninsyou2()

            ' Read after Ninsyou2 has already raised the count for this start. At 30 or more,
            ' auto-start is switched off and the run waits for Button1.
            Dim kidouKaisuu As Integer = GetKKType()

            If kidouKaisuu >= 30 Then
                My.Settings.AutoKidou = False
            End If
            ME_TEXT = Me.Text & " [ {0}/{1} ]"

            OnOff(False)

            Button1.Text = "実行/再開"
            Button2.Text = "一時中止"
            Button3.Visible = False

            collectUserCount = 0
            ' Script errors on the visited pages would otherwise open dialogs that halt an
            ' unattended run.
            WebBrowser1.ScriptErrorsSuppressed = True

            Try
                ' A saved value outside NumericUpDown1's range throws, and the Catch keeps the
                ' control's current value.
                NumericUpDown1.Value = My.Settings.SleepTime
            Catch ex As Exception

            End Try

            ' Auto-start begins the run directly from Load, without Form2.
            If IsAutoKidou() Then
                OnOff(True)
            End If

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try

    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            My.Settings.Save()
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try

    End Sub

#End Region

#Region " メソッド定義 "
    Private Function IsAutoKidou() As Boolean
        Try
            If My.Settings.AutoKidou Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try
    End Function

    Private Sub OnOff(ByVal flg As Boolean)

        Try
            ' True starts or resumes and False pauses or idles. Button1 being disabled is the
            ' running state that DoNext checks.
            If flg = True Then
                Button1.Enabled = False
                Button2.Enabled = True
                Button4.Enabled = False
                My.Settings.SleepTime = CInt(NumericUpDown1.Value)
                My.Settings.Save()
                ' Timer1 must get its delay before DoProcess navigates, because DocumentCompleted
                ' only enables the timer and the tick runs ParsePage after this many milliseconds.
                Timer1.Interval = CInt(NumericUpDown1.Value) '先に設定
                DoProcess()
            Else
                Button1.Enabled = True
                Button2.Enabled = False
                Button4.Enabled = True
                ' Before any run, as at start, there is nothing to save, and the file from the last
                ' run is kept.
                If originalCurrentIndex >= 0 Then WriteUserInfo()
            End If

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' 処理実行
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoProcess()
        ' A first start loads the list and opens entry 0. Later starts resume: they continue
        ' nextPageUrl if one is pending and otherwise move to the next entry.
        Ninsyou3()

        If originalCurrentIndex < 0 Then
            If ReadUserInfo() = False Then
                Return
            End If
            DoNext(False)
        Else
            DoNext(True)
        End If

    End Sub

    Private Sub DoNext(ByVal hasUrl As Boolean)
        Try
            ' Button1 enabled means paused. The chain of navigations stops here, and OnOff(True)
            ' later restarts it through DoProcess.
            If Button1.Enabled Then Exit Sub

            '●メモリ解放
            GC.Collect()
            GC.WaitForPendingFinalizers()

            '●次のユーザーへ
            If hasUrl AndAlso _
                String.IsNullOrEmpty(nextPageUrl) = False Then
                ' Next page of the same entry. Page 1 has currentIndex 0; ParsePage set the URL
                ' for page 2 and this line raises the counter to 1, shown as Page:1.
                currentIndex = currentIndex + 1
                Me.Text = String.Format(ME_TEXT, originalCurrentIndex + 1, originalMaxCount) & " Page:" & currentIndex
                DoUrl(nextPageUrl)
            Else
                currentIndex = 0
                nextPageUrl = ""
                ' Opens the next entry, or finishes once the last entry, at index originalMaxCount
                ' - 1, is done. With 3 entries, index 2 is the last one, so 2 > 2 fails and the
                ' run ends.
                If originalMaxCount - 1 > originalCurrentIndex Then
                    originalCurrentIndex = originalCurrentIndex + 1
                    Me.Text = String.Format(ME_TEXT, originalCurrentIndex + 1, originalMaxCount)
                    Dim strUrl As String = originalUserList(originalCurrentIndex).Trim
                    DoUrl(strUrl)
                Else
                    ' Finishing saves the list and closes the form.
                    WriteUserInfo()
                    MessageBox.Show("処理が終了しました。")
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try

    End Sub
    Private Sub DoUrl(ByVal strUrl As String)
        ' A malformed line throws UriFormatException here, which DoNext's Catch reports.
        Dim uri As New Uri(strUrl)
        WebBrowser1.Url = uri
        WebBrowser1.Navigate(uri)
    End Sub

    ''' <summary>
    ''' ブラウザの読込完了後
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        Try
            ' Parsing waits for Timer1's delay instead of running here. Timer1_Tick disables the
            ' timer first, and enabling a timer that is already running does not add a second
            ' tick.
            Timer1.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ParsePage()
        Dim existsNext As Boolean = False
        Dim doc As mshtml.HTMLDocument = Nothing
        Dim elem As mshtml.IHTMLElement = Nothing
        Dim elems As mshtml.IHTMLElementCollection = Nothing
        Dim strText As String = ""
        Try
            nextUrlElem = Nothing
            Dim currentUrl As String = WebBrowser1.Url.ToString

            '最後まで見る
            doc = CType(WebBrowser1.Document.DomDocument, mshtml.HTMLDocument)
            Application.DoEvents()
            Try
                elem = doc.getElementById("base_footer")
                elem.scrollIntoView()
                Application.DoEvents()
            Catch ex As Exception
            End Try
            ' Stays -1 when no new ID is found on this page; the check after the loop treats that
            ' as a page that may not have loaded.
            Dim collectCount As Integer = -1
            '取得
            elems = doc.getElementsByTagName("a")
            If Not elems Is Nothing Then
                For Each elem In elems
                    strText = elem.outerHTML

                    '_idのリンクなら登録
                    If strText.Contains(checkTarget) Then
                        Try
                            ' Cuts the ID out of the tag text by taking what follows the first
                            ' site-root address, stopping at the next double quote and keeping the
                            ' first path segment. An href of the site root plus abc/archive/1
                            ' gives abc/archive/1, then abc. Any failure here is swallowed and the
                            ' anchor is skipped.
                            strText = strText.Split(New String() {"http://yaplog.jp/"}, System.StringSplitOptions.None)(1)
                            strText = strText.Split(New String() {""""}, System.StringSplitOptions.None)(0)
                            strText = strText.Trim("/"c).Split("/"c)(0)
                            strText = strText.Trim("/"c)

                            '.htmlはファイルだめ
                            If strText.EndsWith(".html") = False AndAlso
                                collectedIds.Contains(vbCrLf & strText & vbCrLf) = False Then
                                ' A new ID is appended with its trailing CRLF, which keeps the
                                ' delimited form that the duplicate test needs. Names ending in
                                ' .html are not taken as IDs.
                                collectedIds &= (strText & vbCrLf)
                                collectUserCount = collectUserCount + 1
                                collectCount = collectCount + 1

                                ' At exactly 100 new IDs the license is checked once through
                                ' Ninsyou4, which exits the application if the check fails. Past
                                ' 100, a title carrying the trial tag set by Ninsyou2 makes the
                                ' run pause, report and close.
                                If collectUserCount = 100 AndAlso
                                    Not Ninsyou4() Then
                                    Exit Sub
                                ElseIf collectUserCount > 100 AndAlso
                                    Me.Text.Contains("【試用版】") Then
                                    OnOff(False)
                                    MessageBox.Show("試用版の使用回数制限に達しました。処理を終了します。")
                                    Me.Close()
                                    Exit Sub
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                        ' Account links are never also tested as the next-page link.
                        Continue For
                    End If

                    '次へがあれば、それをクリック
                    If strText.Contains("次へ") AndAlso
                        strText.Contains("class=category") AndAlso
                        targetMode <> COLLECT_USER_TYPE.FILE_READ Then
                        '次URLを設定
                        existsNext = True
                        ' Applies only in search mode, where a category-class link whose tag text
                        ' contains 次へ means another results page exists. Page numbers are 1-based
                        ' while currentIndex starts at 0, hence the +2: on page 1 (currentIndex 0)
                        ' the next URL asks for page 2.
                        nextUrlElem = elem
                        nextPageUrl = "http://www.yaplog.jp/yaplog/SearchBlogger.blog?word=" & TextBox1.Text & "&currentPage=" & (currentIndex + 2)
                    End If
                Next
                elem = Nothing
                elems = Nothing
                doc = Nothing
            End If

            ' Search mode with no next link and no new ID is taken as a page that may not have
            ' loaded. A final results page whose IDs were all collected before also ends up here.
            If existsNext = False AndAlso
                targetMode <> COLLECT_USER_TYPE.FILE_READ AndAlso
                collectCount = -1 Then
                ' Lowered so that DoNext's increment brings the page counter back to this same
                ' page on a reload.
                currentIndex = currentIndex - 1
                Dim re As DialogResult
                ' Below this index the same URL is reloaded once without asking. If it fails again,
                ' or from this index up, the user chooses. If they pick Ignore, existsNext stays
                ' False and DoNext moves on to the next list entry.
                If (currentIndex < 91300) AndAlso reloadedUrl <> currentUrl Then
                    existsNext = True
                    nextPageUrl = currentUrl
                    reloadedUrl = currentUrl
                Else
                    re = MessageBox.Show("対象画面がアクセス数過多のため表示できていない可能性があります。" _
                                         & vbCrLf & vbCrLf _
                                         & "処理を中止するときは[中止]を、対象画面を再読み込みする場合は[再試行]を、" + vbCrLf _
                                         & "この警告を無視して処理を続行する場合は[無視]を選択してください。", "警告", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Exclamation)

                    ' Abort saves through OnOff(False) and closes the form; Retry queues the same
                    ' URL again.
                    If (re = System.Windows.Forms.DialogResult.Abort) Then
                        OnOff(False)
                        Me.Close()
                        Exit Sub
                    ElseIf (re = System.Windows.Forms.DialogResult.Retry) Then
                        existsNext = True
                        nextPageUrl = currentUrl
                    End If
                End If
            End If

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        Finally
            elem = Nothing
            elems = Nothing
            doc = Nothing
        End Try

        ' Runs even after an exception above, using whatever existsNext holds. While Timer_ForAsk
        ' is enabled it is skipped, because that timer's tick re-runs DocumentCompleted and so
        ' ParsePage, which then calls DoNext.
        If Timer_ForAsk.Enabled = False Then
            DoNext(existsNext)
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ヘルプボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            FormHelp.ShowDialog()

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Private Sub Timer_ForAsk_Tick(sender As Object, e As EventArgs) Handles Timer_ForAsk.Tick
        Try
            ' Disables itself first so it fires once. It then re-arms Timer1 through
            ' DocumentCompleted, which causes a fresh ParsePage after the usual delay.
            Timer_ForAsk.Enabled = False
            Me.WebBrowser1_DocumentCompleted(Nothing, Nothing)
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ＨＴＭＬの解析(タイマー遅延)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Disabled before parsing so that each completed navigation leads to one parse; the
            ' timer stays off until the next document completes.
            Timer1.Enabled = False
            ParsePage()
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Only the member names are used: their ToString text is what KKType stores as the trial start
    ''' count. GetKKType and AddKKType map names to counts, and the members set to 10 and 20 appear
    ''' in neither.
    ''' </summary>
    Private Enum KidouKaisuuType
        efwjlkwej
        gjgvrjljls
        vwreoijwer
        iewfwernvfknvk
        vcnoerwvnoewrho
        wenjfnhwoefn
        werjlwerj
        efwenflew
        uierfknkn
        fjoejwfj
        uefnenn

        efwjlkwejk = 10
        gjgvrjljlsk
        vwreoijwerk
        iewfwernvfknvkk
        vcnoerwvnoewrhok
        wenjfnhwoefnk
        werjlwerjk
        efwenflewk
        uierfknknk
        fjoejwfjk
        uefnennk

        efwjlkwejl = 20
        gjgvrjljlsl
        vwreoijwerl
        iewfwernvfknvkl
        vcnoerwvnoewrhol
        wenjfnhwoefnl
        werjlwerjl
        efwenflewl
        uierfknknl
        fjoejwfjl
        uefnennl

    End Enum

    ''' <summary>
    ''' 試用版としての起動回数を取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetKKType() As Integer

        ' Maps the stored name to a start count from 0 to 29 through the chain below. An empty
        ' setting gives 0, and any other text, including the last name AddKKType writes, gives 30,
        ' the cap that Ninsyou2 and Form1_Load test.
        Dim kktype As String = My.Settings.KKType
        If kktype = "" Then
            Return 0
        ElseIf kktype = KidouKaisuuType.efwjlkwej.ToString() Then
            Return 0
        ElseIf kktype = KidouKaisuuType.gjgvrjljls.ToString Then
            Return 1
        ElseIf kktype = KidouKaisuuType.vwreoijwer.ToString Then
            Return 2
        ElseIf kktype = KidouKaisuuType.iewfwernvfknvk.ToString Then
            Return 3
        ElseIf kktype = KidouKaisuuType.vcnoerwvnoewrho.ToString Then
            Return 4
        ElseIf kktype = KidouKaisuuType.wenjfnhwoefn.ToString Then
            Return 5
        ElseIf kktype = KidouKaisuuType.werjlwerj.ToString Then
            Return 6
        ElseIf kktype = KidouKaisuuType.efwenflew.ToString Then
            Return 7
        ElseIf kktype = KidouKaisuuType.uierfknkn.ToString Then
            Return 8
        ElseIf kktype = KidouKaisuuType.fjoejwfj.ToString Then
            Return 9
        ElseIf kktype = KidouKaisuuType.uefnenn.ToString Then
            Return 10
        ElseIf kktype = KidouKaisuuType.gjgvrjljlsk.ToString Then
            Return 11
        ElseIf kktype = KidouKaisuuType.vwreoijwerk.ToString Then
            Return 12
        ElseIf kktype = KidouKaisuuType.iewfwernvfknvkk.ToString Then
            Return 13
        ElseIf kktype = KidouKaisuuType.vcnoerwvnoewrhok.ToString Then
            Return 14
        ElseIf kktype = KidouKaisuuType.wenjfnhwoefnk.ToString Then
            Return 15
        ElseIf kktype = KidouKaisuuType.werjlwerjk.ToString Then
            Return 16
        ElseIf kktype = KidouKaisuuType.efwenflewk.ToString Then
            Return 17
        ElseIf kktype = KidouKaisuuType.uierfknknk.ToString Then
            Return 18
        ElseIf kktype = KidouKaisuuType.fjoejwfjk.ToString Then
            Return 19
        ElseIf kktype = KidouKaisuuType.uefnennk.ToString Then
            Return 20
        ElseIf kktype = KidouKaisuuType.gjgvrjljlsl.ToString Then
            Return 21
        ElseIf kktype = KidouKaisuuType.vwreoijwerl.ToString Then
            Return 22
        ElseIf kktype = KidouKaisuuType.iewfwernvfknvkl.ToString Then
            Return 23
        ElseIf kktype = KidouKaisuuType.vcnoerwvnoewrhol.ToString Then
            Return 24
        ElseIf kktype = KidouKaisuuType.wenjfnhwoefnl.ToString Then
            Return 25
        ElseIf kktype = KidouKaisuuType.werjlwerjl.ToString Then
            Return 26
        ElseIf kktype = KidouKaisuuType.efwenflewl.ToString Then
            Return 27
        ElseIf kktype = KidouKaisuuType.uierfknknl.ToString Then
            Return 28
        ElseIf kktype = KidouKaisuuType.fjoejwfjl.ToString Then
            Return 29
        Else
            Return 30
        End If
    End Function
    Private Sub AddKKType()

        ' Moves the stored name one step along the same chain GetKKType reads, so each unlicensed
        ' start raises the count by 1; an empty setting becomes the name read as 1. At the end of
        ' the chain, and for any unknown text, it writes the last name, which GetKKType reads as
        ' 30.
        Dim kktype As String = My.Settings.KKType
        If kktype = "" Then
            My.Settings.KKType = KidouKaisuuType.gjgvrjljls.ToString()
        ElseIf kktype = KidouKaisuuType.efwjlkwej.ToString() Then
            My.Settings.KKType = KidouKaisuuType.gjgvrjljls.ToString()
        ElseIf kktype = KidouKaisuuType.gjgvrjljls.ToString Then
            My.Settings.KKType = KidouKaisuuType.vwreoijwer.ToString()
        ElseIf kktype = KidouKaisuuType.vwreoijwer.ToString Then
            My.Settings.KKType = KidouKaisuuType.iewfwernvfknvk.ToString()
        ElseIf kktype = KidouKaisuuType.iewfwernvfknvk.ToString Then
            My.Settings.KKType = KidouKaisuuType.vcnoerwvnoewrho.ToString()
        ElseIf kktype = KidouKaisuuType.vcnoerwvnoewrho.ToString Then
            My.Settings.KKType = KidouKaisuuType.wenjfnhwoefn.ToString()
        ElseIf kktype = KidouKaisuuType.wenjfnhwoefn.ToString Then
            My.Settings.KKType = KidouKaisuuType.werjlwerj.ToString()
        ElseIf kktype = KidouKaisuuType.werjlwerj.ToString Then
            My.Settings.KKType = KidouKaisuuType.efwenflew.ToString()
        ElseIf kktype = KidouKaisuuType.efwenflew.ToString Then
            My.Settings.KKType = KidouKaisuuType.uierfknkn.ToString()
        ElseIf kktype = KidouKaisuuType.uierfknkn.ToString Then
            My.Settings.KKType = KidouKaisuuType.fjoejwfj.ToString()
        ElseIf kktype = KidouKaisuuType.fjoejwfj.ToString Then
            My.Settings.KKType = KidouKaisuuType.uefnenn.ToString()

            'k
        ElseIf kktype = KidouKaisuuType.uefnenn.ToString Then
            My.Settings.KKType = KidouKaisuuType.gjgvrjljlsk.ToString()
        ElseIf kktype = KidouKaisuuType.gjgvrjljlsk.ToString Then
            My.Settings.KKType = KidouKaisuuType.vwreoijwerk.ToString()
        ElseIf kktype = KidouKaisuuType.vwreoijwerk.ToString Then
            My.Settings.KKType = KidouKaisuuType.iewfwernvfknvkk.ToString()
        ElseIf kktype = KidouKaisuuType.iewfwernvfknvkk.ToString Then
            My.Settings.KKType = KidouKaisuuType.vcnoerwvnoewrhok.ToString()
        ElseIf kktype = KidouKaisuuType.vcnoerwvnoewrhok.ToString Then
            My.Settings.KKType = KidouKaisuuType.wenjfnhwoefnk.ToString()
        ElseIf kktype = KidouKaisuuType.wenjfnhwoefnk.ToString Then
            My.Settings.KKType = KidouKaisuuType.werjlwerjk.ToString()
        ElseIf kktype = KidouKaisuuType.werjlwerjk.ToString Then
            My.Settings.KKType = KidouKaisuuType.efwenflewk.ToString()
        ElseIf kktype = KidouKaisuuType.efwenflewk.ToString Then
            My.Settings.KKType = KidouKaisuuType.uierfknknk.ToString()
        ElseIf kktype = KidouKaisuuType.uierfknknk.ToString Then
            My.Settings.KKType = KidouKaisuuType.fjoejwfjk.ToString()
        ElseIf kktype = KidouKaisuuType.fjoejwfjk.ToString Then
            My.Settings.KKType = KidouKaisuuType.uefnennk.ToString()

            'l
        ElseIf kktype = KidouKaisuuType.uefnennk.ToString Then
            My.Settings.KKType = KidouKaisuuType.gjgvrjljlsl.ToString()
        ElseIf kktype = KidouKaisuuType.gjgvrjljlsl.ToString Then
            My.Settings.KKType = KidouKaisuuType.vwreoijwerl.ToString()
        ElseIf kktype = KidouKaisuuType.vwreoijwerl.ToString Then
            My.Settings.KKType = KidouKaisuuType.iewfwernvfknvkl.ToString()
        ElseIf kktype = KidouKaisuuType.iewfwernvfknvkl.ToString Then
            My.Settings.KKType = KidouKaisuuType.vcnoerwvnoewrhol.ToString()
        ElseIf kktype = KidouKaisuuType.vcnoerwvnoewrhol.ToString Then
            My.Settings.KKType = KidouKaisuuType.wenjfnhwoefnl.ToString()
        ElseIf kktype = KidouKaisuuType.wenjfnhwoefnl.ToString Then
            My.Settings.KKType = KidouKaisuuType.werjlwerjl.ToString()
        ElseIf kktype = KidouKaisuuType.werjlwerjl.ToString Then
            My.Settings.KKType = KidouKaisuuType.efwenflewl.ToString()
        ElseIf kktype = KidouKaisuuType.efwenflewl.ToString Then
            My.Settings.KKType = KidouKaisuuType.uierfknknl.ToString()
        ElseIf kktype = KidouKaisuuType.uierfknknl.ToString Then
            My.Settings.KKType = KidouKaisuuType.fjoejwfjl.ToString()
        ElseIf kktype = KidouKaisuuType.fjoejwfjl.ToString Then
            My.Settings.KKType = KidouKaisuuType.uefnennl.ToString()

        Else
            My.Settings.KKType = KidouKaisuuType.uefnennl.ToString()
        End If

    End Sub

End Class
