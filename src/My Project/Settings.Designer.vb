Namespace My

    ''' <summary>
    ''' The user settings. Defaults are those of a fresh install; WorkingDirectory is written on the first run.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property firstRun() As Boolean
            Get
                Return CType(Me("firstRun"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("firstRun") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property chkboxUseMyDocuments() As Boolean
            Get
                Return CType(Me("chkboxUseMyDocuments"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("chkboxUseMyDocuments") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property chkboxUseDefaultAxisNames() As Boolean
            Get
                Return CType(Me("chkboxUseDefaultAxisNames"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("chkboxUseDefaultAxisNames") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property chkboxAutoAxisRange() As Boolean
            Get
                Return CType(Me("chkboxAutoAxisRange"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("chkboxAutoAxisRange") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property chkboxConvertToDb() As Boolean
            Get
                Return CType(Me("chkboxConvertToDb"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("chkboxConvertToDb") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property chkboxDrawLinearGraph() As Boolean
            Get
                Return CType(Me("chkboxDrawLinearGraph"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("chkboxDrawLinearGraph") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property WorkingDirectory() As String
            Get
                Return CType(Me("WorkingDirectory"), String)
            End Get
            Set(ByVal value As String)
                Me("WorkingDirectory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Light")>
        Public Property colorScheme() As String
            Get
                Return CType(Me("colorScheme"), String)
            End Get
            Set(ByVal value As String)
                Me("colorScheme") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("dBu")>
        Public Property yAxisLegend() As String
            Get
                Return CType(Me("yAxisLegend"), String)
            End Get
            Set(ByVal value As String)
                Me("yAxisLegend") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("dB")>
        Public Property inputDataFormat() As String
            Get
                Return CType(Me("inputDataFormat"), String)
            End Get
            Set(ByVal value As String)
                Me("inputDataFormat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Axis_User_X")>
        Public Property user_xAxisName() As String
            Get
                Return CType(Me("user_xAxisName"), String)
            End Get
            Set(ByVal value As String)
                Me("user_xAxisName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Axis_User_Y")>
        Public Property user_yAxisName() As String
            Get
                Return CType(Me("user_yAxisName"), String)
            End Get
            Set(ByVal value As String)
                Me("user_yAxisName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("20")>
        Public Property numXaxisStart() As Decimal
            Get
                Return CType(Me("numXaxisStart"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("numXaxisStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1000000")>
        Public Property numXaxisEnd() As Decimal
            Get
                Return CType(Me("numXaxisEnd"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("numXaxisEnd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-6")>
        Public Property numYaxisStart() As Decimal
            Get
                Return CType(Me("numYaxisStart"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("numYaxisStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("6")>
        Public Property numYaxisEnd() As Decimal
            Get
                Return CType(Me("numYaxisEnd"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("numYaxisEnd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>
        Public Property frmAppConfig() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmAppConfig"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("frmAppConfig") = value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.GraphTool.My.MySettings
            Get
                Return Global.GraphTool.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
