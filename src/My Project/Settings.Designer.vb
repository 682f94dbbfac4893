Namespace My

    'アプリケーションの設定 (ユーザー スコープ)。My.Settings.Save で次の起動に引き継がれます。
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoKidou() As Boolean
            Get
                Return CType(Me("AutoKidou"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoKidou") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property TargetUser() As String
            Get
                Return CType(Me("TargetUser"), String)
            End Get
            Set(ByVal value As String)
                Me("TargetUser") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("ALL")> _
        Public Property CollectUserType() As Global.CollectUserToolForYaplog.COLLECT_USER_TYPE
            Get
                Return CType(Me("CollectUserType"), Global.CollectUserToolForYaplog.COLLECT_USER_TYPE)
            End Get
            Set(ByVal value As Global.CollectUserToolForYaplog.COLLECT_USER_TYPE)
                Me("CollectUserType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Code() As String
            Get
                Return CType(Me("Code"), String)
            End Get
            Set(ByVal value As String)
                Me("Code") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property birthdayYear() As Integer
            Get
                Return CType(Me("birthdayYear"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("birthdayYear") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property birthdayMonth() As Integer
            Get
                Return CType(Me("birthdayMonth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("birthdayMonth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property birthdayDay() As Integer
            Get
                Return CType(Me("birthdayDay"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("birthdayDay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property KKType() As String
            Get
                Return CType(Me("KKType"), String)
            End Get
            Set(ByVal value As String)
                Me("KKType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property SleepTime() As Integer
            Get
                Return CType(Me("SleepTime"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SleepTime") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.CollectUserToolForYaplog.My.MySettings
            Get
                Return Global.CollectUserToolForYaplog.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
