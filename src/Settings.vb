' Holds the application settings as one shared instance created when the class is first used.
' Default returns that instance and, on its first read, subscribes AutoSaveSettings to application
' shutdown. At shutdown, AutoSaveSettings saves the settings only when save-on-exit is turned on.
Option Strict On
Option Explicit On


<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Friend NotInheritable Class Settings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared addedHandler As Boolean

    Private Shared defaultInstance As Settings = New Settings

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Sub New()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub

    Public Shared ReadOnly Property [Default]() As Settings
        Get
            ' The flag keeps the shutdown handler from being added again on later reads, which
            ' would otherwise save once per read.
            If Not addedHandler Then
                AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                addedHandler = True
            End If
            Return defaultInstance
        End Get
    End Property
End Class
