Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString), _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=tcp:127.0.0.1,1433;Initial Catalog=Cars;User ID=cars;Password=cars;Encrypt=False")> _
        Public ReadOnly Property CarsConnectionString() As String
            Get
                Return CType(Me("CarsConnectionString"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Ch5_TwoTables_and_ListBox.My.MySettings
            Get
                Return Global.Ch5_TwoTables_and_ListBox.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
