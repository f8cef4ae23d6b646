Option Strict On
Option Explicit On


Namespace My
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.[Advanced])> _
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings 自動保存機能"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean = False
    Private Shared addedHandlerLockObject As Object = New Object()

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.[Advanced])> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Object, ByVal e As Global.System.EventArgs)
        '// 閉じる場合に、プロジェクトのプロパティ  ［設定］ で[終了時にユーザー設定を保存する] がTrueであればユーザー設定を保存します。
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub


    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            If (Not MySettings.addedHandler) Then
                SyncLock MySettings.addedHandlerLockObject
                    If (Not MySettings.addedHandler) Then
                        '// MyApplication における ApplicationShutdown イベントへのイベントハンドラの追加
                        AddHandler My.Application.Shutdown, AddressOf MySettings.AutoSaveSettings
                        MySettings.addedHandler = True
                    End If
                End SyncLock
            End If
            Return MySettings.defaultInstance
        End Get
    End Property
#Else

    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            Return MySettings.defaultInstance
        End Get
    End Property
#End If
#End Region
End Class
End Namespace

Namespace My
<Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Module MySettingsProperty

    <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
    Friend ReadOnly Property Settings() As MySettings
        Get
            Return MySettings.[Default]
        End Get
    End Property
End Module
End Namespace
