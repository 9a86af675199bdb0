Option Strict On
Option Explicit On


Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("(local)")> _
        Public Property SVR() As String
            Get
                Return CType(Me("SVR"), String)
            End Get
            Set(value As String)
                Me("SVR") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property USR() As String
            Get
                Return CType(Me("USR"), String)
            End Get
            Set(value As String)
                Me("USR") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property PW() As String
            Get
                Return CType(Me("PW"), String)
            End Get
            Set(value As String)
                Me("PW") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SavePW() As Boolean
            Get
                Return CType(Me("SavePW"), Boolean)
            End Get
            Set(value As Boolean)
                Me("SavePW") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property WinAuth() As Boolean
            Get
                Return CType(Me("WinAuth"), Boolean)
            End Get
            Set(value As Boolean)
                Me("WinAuth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SelectedDBs() As String
            Get
                Return CType(Me("SelectedDBs"), String)
            End Get
            Set(value As String)
                Me("SelectedDBs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property DigView() As Boolean
            Get
                Return CType(Me("DigView"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DigView") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DigSP() As Boolean
            Get
                Return CType(Me("DigSP"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DigSP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DigUDF() As Boolean
            Get
                Return CType(Me("DigUDF"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DigUDF") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DigTrig() As Boolean
            Get
                Return CType(Me("DigTrig"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DigTrig") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DigTBL() As Boolean
            Get
                Return CType(Me("DigTBL"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DigTBL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DigJOB() As Boolean
            Get
                Return CType(Me("DigJOB"), Boolean)
            End Get
            Set(value As Boolean)
                Me("DigJOB") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property HideEmpty() As Boolean
            Get
                Return CType(Me("HideEmpty"), Boolean)
            End Get
            Set(value As Boolean)
                Me("HideEmpty") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property FRM_Width() As Integer
            Get
                Return CType(Me("FRM_Width"), Integer)
            End Get
            Set(value As Integer)
                Me("FRM_Width") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property FRM_Height() As Integer
            Get
                Return CType(Me("FRM_Height"), Integer)
            End Get
            Set(value As Integer)
                Me("FRM_Height") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property FRM_X() As Integer
            Get
                Return CType(Me("FRM_X"), Integer)
            End Get
            Set(value As Integer)
                Me("FRM_X") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property FRM_Y() As Integer
            Get
                Return CType(Me("FRM_Y"), Integer)
            End Get
            Set(value As Integer)
                Me("FRM_Y") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("220")> _
        Public Property FRM_Split_1() As Integer
            Get
                Return CType(Me("FRM_Split_1"), Integer)
            End Get
            Set(value As Integer)
                Me("FRM_Split_1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("230")> _
        Public Property FRM_Split_2() As Integer
            Get
                Return CType(Me("FRM_Split_2"), Integer)
            End Get
            Set(value As Integer)
                Me("FRM_Split_2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("DejaVu Sans Mono")> _
        Public Property PrintFontName() As String
            Get
                Return CType(Me("PrintFontName"), String)
            End Get
            Set(value As String)
                Me("PrintFontName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("9.75")> _
        Public Property PrintFontSize() As Single
            Get
                Return CType(Me("PrintFontSize"), Single)
            End Get
            Set(value As Single)
                Me("PrintFontSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property PrintFontBold() As Boolean
            Get
                Return CType(Me("PrintFontBold"), Boolean)
            End Get
            Set(value As Boolean)
                Me("PrintFontBold") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DigLicense() As String
            Get
                Return CType(Me("DigLicense"), String)
            End Get
            Set(value As String)
                Me("DigLicense") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DigLicensedTo() As String
            Get
                Return CType(Me("DigLicensedTo"), String)
            End Get
            Set(value As String)
                Me("DigLicensedTo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("English")> _
        Public Property CurrentCulture() As String
            Get
                Return CType(Me("CurrentCulture"), String)
            End Get
            Set(value As String)
                Me("CurrentCulture") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("en")> _
        Public Property CurrentCultureLocale() As String
            Get
                Return CType(Me("CurrentCultureLocale"), String)
            End Get
            Set(value As String)
                Me("CurrentCultureLocale") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property wwwConnectWarningDontShow() As Boolean
            Get
                Return CType(Me("wwwConnectWarningDontShow"), Boolean)
            End Get
            Set(value As Boolean)
                Me("wwwConnectWarningDontShow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property wwwConnectAllow() As Boolean
            Get
                Return CType(Me("wwwConnectAllow"), Boolean)
            End Get
            Set(value As Boolean)
                Me("wwwConnectAllow") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.SQLDigger.My.MySettings
            Get
                Return Global.SQLDigger.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
