Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property PortName() As String
            Get
                Return CType(Me("PortName"), String)
            End Get
            Set(ByVal value As String)
                Me("PortName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("00:00:01")> _
        Public Property Log_SamplingTime() As Global.System.TimeSpan
            Get
                Return CType(Me("Log_SamplingTime"), Global.System.TimeSpan)
            End Get
            Set(ByVal value As Global.System.TimeSpan)
                Me("Log_SamplingTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property LogGraph_TemperatureUnit() As Integer
            Get
                Return CType(Me("LogGraph_TemperatureUnit"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LogGraph_TemperatureUnit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")> _
        Public Property LogGraph_TemperatureColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("LogGraph_TemperatureColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("LogGraph_TemperatureColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")> _
        Public Property LogGraph_HumidityColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("LogGraph_HumidityColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("LogGraph_HumidityColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")> _
        Public Property LogGraph_WetBulbTempColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("LogGraph_WetBulbTempColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("LogGraph_WetBulbTempColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property LogGraph_DewPointTempColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("LogGraph_DewPointTempColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("LogGraph_DewPointTempColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property LogGraph_ViewTemperature() As Boolean
            Get
                Return CType(Me("LogGraph_ViewTemperature"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LogGraph_ViewTemperature") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property LogGraph_ViewHumidity() As Boolean
            Get
                Return CType(Me("LogGraph_ViewHumidity"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LogGraph_ViewHumidity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property LogGraph_ViewWetBulbTemp() As Boolean
            Get
                Return CType(Me("LogGraph_ViewWetBulbTemp"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LogGraph_ViewWetBulbTemp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property LogGraph_ViewDewPointTemp() As Boolean
            Get
                Return CType(Me("LogGraph_ViewDewPointTemp"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LogGraph_ViewDewPointTemp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")> _
        Public Property MeasuredGraph_TemperatureColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("MeasuredGraph_TemperatureColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("MeasuredGraph_TemperatureColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")> _
        Public Property MeasuredGraph_HumidityColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("MeasuredGraph_HumidityColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("MeasuredGraph_HumidityColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")> _
        Public Property MeasuredGraph_WetBulbTempColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("MeasuredGraph_WetBulbTempColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("MeasuredGraph_WetBulbTempColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property MeasuredGraph_DewPointTempColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("MeasuredGraph_DewPointTempColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("MeasuredGraph_DewPointTempColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property MeasuredGraph_ViewTemperature() As Boolean
            Get
                Return CType(Me("MeasuredGraph_ViewTemperature"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MeasuredGraph_ViewTemperature") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property MeasuredGraph_ViewHumidity() As Boolean
            Get
                Return CType(Me("MeasuredGraph_ViewHumidity"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MeasuredGraph_ViewHumidity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property MeasuredGraph_ViewWetBulbTemp() As Boolean
            Get
                Return CType(Me("MeasuredGraph_ViewWetBulbTemp"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MeasuredGraph_ViewWetBulbTemp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property MeasuredGraph_ViewDewPointTemp() As Boolean
            Get
                Return CType(Me("MeasuredGraph_ViewDewPointTemp"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MeasuredGraph_ViewDewPointTemp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property LogGraph_AutoScaleTemperature() As Boolean
            Get
                Return CType(Me("LogGraph_AutoScaleTemperature"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LogGraph_AutoScaleTemperature") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property LogGraph_AutoScaleHumidity() As Boolean
            Get
                Return CType(Me("LogGraph_AutoScaleHumidity"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LogGraph_AutoScaleHumidity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("-20")> _
        Public Property LogGraph_MinTemperature() As Double
            Get
                Return CType(Me("LogGraph_MinTemperature"), Double)
            End Get
            Set(ByVal value As Double)
                Me("LogGraph_MinTemperature") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("60")> _
        Public Property LogGraph_MaxTemperature() As Double
            Get
                Return CType(Me("LogGraph_MaxTemperature"), Double)
            End Get
            Set(ByVal value As Double)
                Me("LogGraph_MaxTemperature") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property LogGraph_MinHumidity() As Double
            Get
                Return CType(Me("LogGraph_MinHumidity"), Double)
            End Get
            Set(ByVal value As Double)
                Me("LogGraph_MinHumidity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property LogGraph_MaxHumidity() As Double
            Get
                Return CType(Me("LogGraph_MaxHumidity"), Double)
            End Get
            Set(ByVal value As Double)
                Me("LogGraph_MaxHumidity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("-20")> _
        Public Property MeasuredGraph_MinTemperature() As Double
            Get
                Return CType(Me("MeasuredGraph_MinTemperature"), Double)
            End Get
            Set(ByVal value As Double)
                Me("MeasuredGraph_MinTemperature") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("60")> _
        Public Property MeasuredGraph_MaxTemperature() As Double
            Get
                Return CType(Me("MeasuredGraph_MaxTemperature"), Double)
            End Get
            Set(ByVal value As Double)
                Me("MeasuredGraph_MaxTemperature") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property MeasuredGraph_MinHumidity() As Double
            Get
                Return CType(Me("MeasuredGraph_MinHumidity"), Double)
            End Get
            Set(ByVal value As Double)
                Me("MeasuredGraph_MinHumidity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property MeasuredGraph_MaxHumidity() As Double
            Get
                Return CType(Me("MeasuredGraph_MaxHumidity"), Double)
            End Get
            Set(ByVal value As Double)
                Me("MeasuredGraph_MaxHumidity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("120")> _
        Public Property MeasuredGraph_TimeWidth() As Integer
            Get
                Return CType(Me("MeasuredGraph_TimeWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MeasuredGraph_TimeWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("00:00:01")> _
        Public Property MeasuredGraph_SamplingTime() As Global.System.TimeSpan
            Get
                Return CType(Me("MeasuredGraph_SamplingTime"), Global.System.TimeSpan)
            End Get
            Set(ByVal value As Global.System.TimeSpan)
                Me("MeasuredGraph_SamplingTime") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.TM_184.My.MySettings
            Get
                Return Global.TM_184.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
