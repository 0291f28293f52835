Option Strict On
Option Explicit On


Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property StrRegCode() As String
            Get
                Return CType(Me("StrRegCode"), String)
            End Get
            Set(value As String)
                Me("StrRegCode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property iCmbSplitSizeUnit() As Integer
            Get
                Return CType(Me("iCmbSplitSizeUnit"), Integer)
            End Get
            Set(value As Integer)
                Me("iCmbSplitSizeUnit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property iCmbRbSplitNewFileName3() As Integer
            Get
                Return CType(Me("iCmbRbSplitNewFileName3"), Integer)
            End Get
            Set(value As Integer)
                Me("iCmbRbSplitNewFileName3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property iHeader() As Integer
            Get
                Return CType(Me("iHeader"), Integer)
            End Get
            Set(value As Integer)
                Me("iHeader") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property iSplitLinesCount() As Integer
            Get
                Return CType(Me("iSplitLinesCount"), Integer)
            End Get
            Set(value As Integer)
                Me("iSplitLinesCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property iActiveTab() As Integer
            Get
                Return CType(Me("iActiveTab"), Integer)
            End Get
            Set(value As Integer)
                Me("iActiveTab") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property iNewNameRule() As Integer
            Get
                Return CType(Me("iNewNameRule"), Integer)
            End Get
            Set(value As Integer)
                Me("iNewNameRule") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property txtSplitNewFileName4() As String
            Get
                Return CType(Me("txtSplitNewFileName4"), String)
            End Get
            Set(value As String)
                Me("txtSplitNewFileName4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property iRbSplitByCMD() As Integer
            Get
                Return CType(Me("iRbSplitByCMD"), Integer)
            End Get
            Set(value As Integer)
                Me("iRbSplitByCMD") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property bChkOutSubFolder() As Boolean
            Get
                Return CType(Me("bChkOutSubFolder"), Boolean)
            End Get
            Set(value As Boolean)
                Me("bChkOutSubFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property iSplitMaxSize() As Integer
            Get
                Return CType(Me("iSplitMaxSize"), Integer)
            End Get
            Set(value As Integer)
                Me("iSplitMaxSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property iCopy() As Integer
            Get
                Return CType(Me("iCopy"), Integer)
            End Get
            Set(value As Integer)
                Me("iCopy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property iRbSplitBy() As Integer
            Get
                Return CType(Me("iRbSplitBy"), Integer)
            End Get
            Set(value As Integer)
                Me("iRbSplitBy") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property iSplitNewFileName() As Integer
            Get
                Return CType(Me("iSplitNewFileName"), Integer)
            End Get
            Set(value As Integer)
                Me("iSplitNewFileName") = value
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
        Friend ReadOnly Property Settings() As Global.SplitTxt.My.MySettings
            Get
                Return Global.SplitTxt.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
