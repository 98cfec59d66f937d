' Exposes read-only application-scoped settings through one shared, synchronized instance reached
' as My.Settings. In Windows Forms builds, the first read of Default hooks application shutdown so
' that settings are saved on exit when SaveMySettingsOnExit is true. Each typed property looks up
' its value by key in the base settings store and falls back to its declared default.
Imports System
Imports System.ComponentModel
Imports System.Configuration
Imports System.Diagnostics
Imports System.Windows.Forms

Namespace My

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0")> _
    Partial Friend NotInheritable Class MySettings

        Inherits ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the instance so access from several threads is serialized, and every
        ''' caller shares this one object.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        ''' <summary>
        ''' Set once the shutdown handler is attached, so it is added at most once.
        ''' </summary>
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            ' Save runs only when the application's save-on-exit option is on; otherwise nothing
            ' is written at shutdown.
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
                ' Double-checked lock: the outer test skips locking on most reads, and the inner
                ' test stops two threads that both passed the outer test from adding the handler
                ' twice.
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <ApplicationScopedSetting(), _
         DebuggerNonUserCodeAttribute(), _
         DefaultSettingValue("{392AB74D-D72B-48A7-92C4-0D9E66CA0049}")> _
        Public ReadOnly Property [ProductCode]() As String
            Get
                ' The indexer returns the configured value or, if none is configured, the declared
                ' default, cast to String.
                Return CType(Me("ProductCode"), String)
            End Get
        End Property

        <ApplicationScopedSetting(), _
         DebuggerNonUserCodeAttribute(), _
         DefaultSettingValue("BeltaVik Standard Edition")> _
        Public ReadOnly Property [ProgramName]() As String
            Get
                Return CType(Me("ProgramName"), String)
            End Get
        End Property

        <ApplicationScopedSetting(), _
         DebuggerNonUserCodeAttribute(), _
         DefaultSettingValue("500")> _
        Public ReadOnly Property [Wait4Exit_TimeoutInterval]() As Integer
            Get
                ' The default is stored as the text "500" and is converted to Integer here.
                Return CType(Me("Wait4Exit_TimeoutInterval"), Integer)
            End Get
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Uninstall.My.MySettings
            Get
                ' Goes through Default rather than the field, so the shutdown handler gets
                ' attached.
                Return Global.Uninstall.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
