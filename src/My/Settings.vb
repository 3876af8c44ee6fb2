' The program's settings: InstallationDate is kept per user, and its default "01.01.1980" marks a
' program not yet installed; TotalDaysToUse is the length of the trial in days.
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the one shared instance so that access from several threads is
        ''' serialized; Default hands out this wrapper.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        ''' <summary>
        ''' Set on the first read of Default, so the Shutdown handler is attached once and the
        ''' settings are not saved twice at shutdown.
        ''' </summary>
        Private Shared addedHandler As Boolean

        ' My.Application's SaveMySettingsOnExit is honoured here: the settings are saved when the
        ' program shuts down.
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    addedHandler = True
                    AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                End If
                Return defaultInstance
            End Get
        End Property

        Private Shared Sub AutoSaveSettings(ByVal sender As Object, ByVal e As EventArgs)
            If My.Application.SaveMySettingsOnExit Then My.Settings.Save()
        End Sub

        ''' <summary>
        ''' Kept as text, not as a date, so readers must convert it, as the tests do with CDate.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("01.01.1980")> _
        Public Property InstallationDate() As String
            Get
                Return CType(Me("InstallationDate"), String)
            End Get
            Set(ByVal value As String)
                Me("InstallationDate") = value
            End Set
        End Property

        ''' <summary>
        ''' Application-scoped, so it cannot be changed at run time; without a config entry it reads
        ''' as 30.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("30")> _
        Public ReadOnly Property TotalDaysToUse() As Integer
            Get
                Return CType(Me("TotalDaysToUse"), Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets code write My.Settings instead of naming this module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As MySettings
            Get
                Return MySettings.Default
            End Get
        End Property
    End Module

End Namespace
