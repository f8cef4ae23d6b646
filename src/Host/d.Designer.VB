Option Strict On
Option Explicit On


Imports App
Namespace Global.Host
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.[Advanced])> _
Partial Friend NotInheritable Class AppSettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As AppSettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New AppSettings()), AppSettings)

#Region "My.Settings 自動保存機能"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean = False
    Private Shared addedHandlerLockObject As Object = New Object()

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.[Advanced])> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        '// 閉じる場合に、プロジェクトのプロパティ  ［設定］ で[終了時にユーザー設定を保存する] がTrueであればユーザー設定を保存します。
        If My.Application.SaveMySettingsOnExit Then
            SettingsAccessor.Settings.Save()
        End If
    End Sub


    Public Shared ReadOnly Property [Default]() As AppSettings
        Get
            If (Not AppSettings.addedHandler) Then
                SyncLock AppSettings.addedHandlerLockObject
                    If (Not AppSettings.addedHandler) Then
                        '// MyApplication における ApplicationShutdown イベントへのイベントハンドラの追加
                        AddHandler My.Application.Shutdown, AddressOf AppSettings.AutoSaveSettings
                        AppSettings.addedHandler = True
                    End If
                End SyncLock
            End If
            Return AppSettings.defaultInstance
        End Get
    End Property
#Else

    Public Shared ReadOnly Property [Default]() As AppSettings
        Get
            Return AppSettings.defaultInstance
        End Get
    End Property
#End If
#End Region
End Class
End Namespace

Namespace Global.Host
<Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Module SettingsAccessor

    <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
    Friend ReadOnly Property Settings() As AppSettings
        Get
            Return AppSettings.[Default]
        End Get
    End Property
End Module
End Namespace
