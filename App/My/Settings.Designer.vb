Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ' Mono's provider saves a declared default that nothing has read yet as an empty value:
        ' each value is read and set again before it is saved.
        Private Sub MySettings_SettingsSaving(sender As Object, e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each v As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                v.PropertyValue = v.PropertyValue
            Next
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property lang() As String
            Get
                Return CType(Me("lang"), String)
            End Get
            Set
                Me("lang") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property defSMTP() As String
            Get
                Return CType(Me("defSMTP"), String)
            End Get
            Set
                Me("defSMTP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property defProxy() As String
            Get
                Return CType(Me("defProxy"), String)
            End Get
            Set
                Me("defProxy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property defSign() As String
            Get
                Return CType(Me("defSign"), String)
            End Get
            Set
                Me("defSign") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Verdana")>
        Public Property defFont() As String
            Get
                Return CType(Me("defFont"), String)
            End Get
            Set
                Me("defFont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("10")>
        Public Property defSize() As String
            Get
                Return CType(Me("defSize"), String)
            End Get
            Set
                Me("defSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("P")>
        Public Property defMailType() As String
            Get
                Return CType(Me("defMailType"), String)
            End Get
            Set
                Me("defMailType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("M")>
        Public Property startPos() As String
            Get
                Return CType(Me("startPos"), String)
            End Get
            Set
                Me("startPos") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property copyEmail() As String
            Get
                Return CType(Me("copyEmail"), String)
            End Get
            Set
                Me("copyEmail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property key() As String
            Get
                Return CType(Me("key"), String)
            End Get
            Set
                Me("key") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property noticeEmail() As String
            Get
                Return CType(Me("noticeEmail"), String)
            End Get
            Set
                Me("noticeEmail") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property useProxy() As Boolean
            Get
                Return CType(Me("useProxy"), Boolean)
            End Get
            Set
                Me("useProxy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property addSign() As Boolean
            Get
                Return CType(Me("addSign"), Boolean)
            End Get
            Set
                Me("addSign") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property emptyFolder() As Boolean
            Get
                Return CType(Me("emptyFolder"), Boolean)
            End Get
            Set
                Me("emptyFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property getCopy() As Boolean
            Get
                Return CType(Me("getCopy"), Boolean)
            End Get
            Set
                Me("getCopy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property showExample() As Boolean
            Get
                Return CType(Me("showExample"), Boolean)
            End Get
            Set
                Me("showExample") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property expirationNotice() As Boolean
            Get
                Return CType(Me("expirationNotice"), Boolean)
            End Get
            Set
                Me("expirationNotice") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property upgraded() As Boolean
            Get
                Return CType(Me("upgraded"), Boolean)
            End Get
            Set
                Me("upgraded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("26")>
        Public Property resendInterval() As Integer
            Get
                Return CType(Me("resendInterval"), Integer)
            End Get
            Set
                Me("resendInterval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property resendTimes() As Integer
            Get
                Return CType(Me("resendTimes"), Integer)
            End Get
            Set
                Me("resendTimes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("60")>
        Public Property failedInterval() As Integer
            Get
                Return CType(Me("failedInterval"), Integer)
            End Get
            Set
                Me("failedInterval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property failedTimes() As Integer
            Get
                Return CType(Me("failedTimes"), Integer)
            End Get
            Set
                Me("failedTimes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property oboInterval() As Integer
            Get
                Return CType(Me("oboInterval"), Integer)
            End Get
            Set
                Me("oboInterval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("5")>
        Public Property maxThreads() As Integer
            Get
                Return CType(Me("maxThreads"), Integer)
            End Get
            Set
                Me("maxThreads") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("6")>
        Public Property noticeAdvance() As Integer
            Get
                Return CType(Me("noticeAdvance"), Integer)
            End Get
            Set
                Me("noticeAdvance") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/blog")>
        Public ReadOnly Property u_blog() As String
            Get
                Return CType(Me("u_blog"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/company")>
        Public ReadOnly Property u_company() As String
            Get
                Return CType(Me("u_company"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/company_de")>
        Public ReadOnly Property u_company_de() As String
            Get
                Return CType(Me("u_company_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/company_fr")>
        Public ReadOnly Property u_company_fr() As String
            Get
                Return CType(Me("u_company_fr"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/company_sc")>
        Public ReadOnly Property u_company_sc() As String
            Get
                Return CType(Me("u_company_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/company_tc")>
        Public ReadOnly Property u_company_tc() As String
            Get
                Return CType(Me("u_company_tc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/facebook")>
        Public ReadOnly Property u_facebook() As String
            Get
                Return CType(Me("u_facebook"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/faq")>
        Public ReadOnly Property u_faq() As String
            Get
                Return CType(Me("u_faq"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/faq_de")>
        Public ReadOnly Property u_faq_de() As String
            Get
                Return CType(Me("u_faq_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/faq_sc")>
        Public ReadOnly Property u_faq_sc() As String
            Get
                Return CType(Me("u_faq_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/faq_tc")>
        Public ReadOnly Property u_faq_tc() As String
            Get
                Return CType(Me("u_faq_tc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/getdate")>
        Public ReadOnly Property u_getdate() As String
            Get
                Return CType(Me("u_getdate"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/getspent?key=")>
        Public ReadOnly Property u_getspent() As String
            Get
                Return CType(Me("u_getspent"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_about")>
        Public ReadOnly Property u_h_about() As String
            Get
                Return CType(Me("u_h_about"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_backup")>
        Public ReadOnly Property u_h_backup() As String
            Get
                Return CType(Me("u_h_backup"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_macro")>
        Public ReadOnly Property u_h_macro() As String
            Get
                Return CType(Me("u_h_macro"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_options")>
        Public ReadOnly Property u_h_options() As String
            Get
                Return CType(Me("u_h_options"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_prompt")>
        Public ReadOnly Property u_h_prompt() As String
            Get
                Return CType(Me("u_h_prompt"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_proxy")>
        Public ReadOnly Property u_h_proxy() As String
            Get
                Return CType(Me("u_h_proxy"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_sample")>
        Public ReadOnly Property u_h_sample() As String
            Get
                Return CType(Me("u_h_sample"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_schedule")>
        Public ReadOnly Property u_h_schedule() As String
            Get
                Return CType(Me("u_h_schedule"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_smtp")>
        Public ReadOnly Property u_h_smtp() As String
            Get
                Return CType(Me("u_h_smtp"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/h_steps")>
        Public ReadOnly Property u_h_steps() As String
            Get
                Return CType(Me("u_h_steps"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/help")>
        Public ReadOnly Property u_help() As String
            Get
                Return CType(Me("u_help"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/home")>
        Public ReadOnly Property u_home() As String
            Get
                Return CType(Me("u_home"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/home_de")>
        Public ReadOnly Property u_home_de() As String
            Get
                Return CType(Me("u_home_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/home_sc")>
        Public ReadOnly Property u_home_sc() As String
            Get
                Return CType(Me("u_home_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/home_tc")>
        Public ReadOnly Property u_home_tc() As String
            Get
                Return CType(Me("u_home_tc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/installer")>
        Public ReadOnly Property u_installer() As String
            Get
                Return CType(Me("u_installer"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/key")>
        Public ReadOnly Property u_key() As String
            Get
                Return CType(Me("u_key"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/key_de")>
        Public ReadOnly Property u_key_de() As String
            Get
                Return CType(Me("u_key_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/key_fr")>
        Public ReadOnly Property u_key_fr() As String
            Get
                Return CType(Me("u_key_fr"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/key_sc")>
        Public ReadOnly Property u_key_sc() As String
            Get
                Return CType(Me("u_key_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/key_tc")>
        Public ReadOnly Property u_key_tc() As String
            Get
                Return CType(Me("u_key_tc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/order?source=ui")>
        Public ReadOnly Property u_order() As String
            Get
                Return CType(Me("u_order"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/order_de?source=ui")>
        Public ReadOnly Property u_order_de() As String
            Get
                Return CType(Me("u_order_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/order_sc?source=ui")>
        Public ReadOnly Property u_order_sc() As String
            Get
                Return CType(Me("u_order_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/order_tc?source=ui")>
        Public ReadOnly Property u_order_tc() As String
            Get
                Return CType(Me("u_order_tc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/recommend")>
        Public ReadOnly Property u_recommend() As String
            Get
                Return CType(Me("u_recommend"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/recommend_de")>
        Public ReadOnly Property u_recommend_de() As String
            Get
                Return CType(Me("u_recommend_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/recommend_sc")>
        Public ReadOnly Property u_recommend_sc() As String
            Get
                Return CType(Me("u_recommend_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/recommend_tc")>
        Public ReadOnly Property u_recommend_tc() As String
            Get
                Return CType(Me("u_recommend_tc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("localhost")>
        Public ReadOnly Property u_server() As String
            Get
                Return CType(Me("u_server"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/solution")>
        Public ReadOnly Property u_solution() As String
            Get
                Return CType(Me("u_solution"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/solution_de")>
        Public ReadOnly Property u_solution_de() As String
            Get
                Return CType(Me("u_solution_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/solution_sc")>
        Public ReadOnly Property u_solution_sc() As String
            Get
                Return CType(Me("u_solution_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/solution_tc")>
        Public ReadOnly Property u_solution_tc() As String
            Get
                Return CType(Me("u_solution_tc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/support")>
        Public ReadOnly Property u_support() As String
            Get
                Return CType(Me("u_support"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/support_de")>
        Public ReadOnly Property u_support_de() As String
            Get
                Return CType(Me("u_support_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/support_sc")>
        Public ReadOnly Property u_support_sc() As String
            Get
                Return CType(Me("u_support_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/support_tc")>
        Public ReadOnly Property u_support_tc() As String
            Get
                Return CType(Me("u_support_tc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/translate")>
        Public ReadOnly Property u_translate() As String
            Get
                Return CType(Me("u_translate"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/twitter")>
        Public ReadOnly Property u_twitter() As String
            Get
                Return CType(Me("u_twitter"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/updates")>
        Public ReadOnly Property u_updates() As String
            Get
                Return CType(Me("u_updates"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/updatespent?key=")>
        Public ReadOnly Property u_updatespent() As String
            Get
                Return CType(Me("u_updatespent"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/ver")>
        Public ReadOnly Property u_ver() As String
            Get
                Return CType(Me("u_ver"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/video")>
        Public ReadOnly Property u_video() As String
            Get
                Return CType(Me("u_video"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/video_de")>
        Public ReadOnly Property u_video_de() As String
            Get
                Return CType(Me("u_video_de"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/video_sc")>
        Public ReadOnly Property u_video_sc() As String
            Get
                Return CType(Me("u_video_sc"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost/video_tc")>
        Public ReadOnly Property u_video_tc() As String
            Get
                Return CType(Me("u_video_tc"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
