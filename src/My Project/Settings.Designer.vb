Namespace My

    ''' <summary>
    ''' The user's saved settings; My.Settings.Save keeps them for later runs.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ' Mono writes only the settings set in this run with their values and the others empty,
        ' which a later run reads as blank names. Setting each to itself writes them all; Registered
        ' is left alone.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Setting As Global.System.Configuration.SettingsProperty In Me.Properties
                If Setting.Name <> "Registered" Then Me(Setting.Name) = Me(Setting.Name)
            Next
        End Sub

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Player")> _
        Public Property PlayerName() As String
            Get
                Return CType(Me("PlayerName"), String)
            End Get
            Set(ByVal value As String)
                Me("PlayerName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("West")> _
        Public Property WestName() As String
            Get
                Return CType(Me("WestName"), String)
            End Get
            Set(ByVal value As String)
                Me("WestName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("East")> _
        Public Property EastName() As String
            Get
                Return CType(Me("EastName"), String)
            End Get
            Set(ByVal value As String)
                Me("EastName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Partner")> _
        Public Property PartnerName() As String
            Get
                Return CType(Me("PartnerName"), String)
            End Get
            Set(ByVal value As String)
                Me("PartnerName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property NGWUS() As Integer
            Get
                Return CType(Me("NGWUS"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("NGWUS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property NGWThem() As Integer
            Get
                Return CType(Me("NGWThem"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("NGWThem") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Registered() As Boolean
            Get
                Return CType(Me("Registered"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Registered") = value
            End Set
        End Property

        ''' <summary>The pause between moves, in milliseconds.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("300")> _
        Public Property Speed() As Integer
            Get
                Return CType(Me("Speed"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Speed") = value
            End Set
        End Property

        ''' <summary>False after No Sound, True after Full Sound.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property Sound() As Boolean
            Get
                Return CType(Me("Sound"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Sound") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Minnesota_Whist.My.MySettings
            Get
                Return Global.Minnesota_Whist.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
