Namespace My

    ' The user settings of Settings.settings. My.Application saves them on exit (SaveMySettingsOnExit).
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then My.Settings.Save()
        End Sub

        Shared Sub New()
            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ch1Enable() As Boolean
            Get
                Return CType(Me("ch1Enable"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ch1Enable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ch1Text() As String
            Get
                Return CType(Me("ch1Text"), String)
            End Get
            Set(ByVal value As String)
                Me("ch1Text") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property ch1AttenuationMode() As Integer
            Get
                Return CType(Me("ch1AttenuationMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ch1AttenuationMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property ch1Rext1() As Double
            Get
                Return CType(Me("ch1Rext1"), Double)
            End Get
            Set(ByVal value As Double)
                Me("ch1Rext1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property ch1Rext2() As Double
            Get
                Return CType(Me("ch1Rext2"), Double)
            End Get
            Set(ByVal value As Double)
                Me("ch1Rext2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ch1ByPassResistor() As Boolean
            Get
                Return CType(Me("ch1ByPassResistor"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ch1ByPassResistor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property ch2Enable() As Boolean
            Get
                Return CType(Me("ch2Enable"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ch2Enable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ch2Text() As String
            Get
                Return CType(Me("ch2Text"), String)
            End Get
            Set(ByVal value As String)
                Me("ch2Text") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property ch2AttenuationMode() As Integer
            Get
                Return CType(Me("ch2AttenuationMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ch2AttenuationMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property ch2Rext1() As Double
            Get
                Return CType(Me("ch2Rext1"), Double)
            End Get
            Set(ByVal value As Double)
                Me("ch2Rext1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("100")>
        Public Property ch2Rext2() As Double
            Get
                Return CType(Me("ch2Rext2"), Double)
            End Get
            Set(ByVal value As Double)
                Me("ch2Rext2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ch2ByPassResistor() As Boolean
            Get
                Return CType(Me("ch2ByPassResistor"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ch2ByPassResistor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property jumperSK5() As Boolean
            Get
                Return CType(Me("jumperSK5"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("jumperSK5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property jumperSK6() As Boolean
            Get
                Return CType(Me("jumperSK6"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("jumperSK6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("9")>
        Public Property selectedAverageCount() As Integer
            Get
                Return CType(Me("selectedAverageCount"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("selectedAverageCount") = value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
