'------------------------------------------------------------------------------
' 사용자 설정 (My Project\Settings.settings): 의뢰기간 (ConsultPeriod) and 의뢰종료일자잠금 (EndYmdLock),
' saved per user by Save().
'------------------------------------------------------------------------------
Namespace My
    <Global.System.Configuration.SettingsProvider(GetType(Global.System.Configuration.LocalFileSettingsProvider))>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property ConsultPeriod() As Integer
            Get
                Return CType(Me("ConsultPeriod"), Integer)
            End Get
            Set(value As Integer)
                Me("ConsultPeriod") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property EndYmdLock() As Boolean
            Get
                Return CType(Me("EndYmdLock"), Boolean)
            End Get
            Set(value As Boolean)
                Me("EndYmdLock") = value
            End Set
        End Property
    End Class
End Namespace
