''' <summary>
''' 収集対象の種類
''' </summary>
Public Enum COLLECT_USER_TYPE
    ''' <summary>検索ページ (Form1 の TextBox1 の語) から収集</summary>
    ALL
    ''' <summary>UrlList.txt に並べたページから収集</summary>
    FILE_READ
End Enum
