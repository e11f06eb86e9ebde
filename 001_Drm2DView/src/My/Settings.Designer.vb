'------------------------------------------------------------------------------
' My.Settings: the application settings the program reads. File names are relative to the
' current directory (the output folder, where the start runs).
'------------------------------------------------------------------------------
Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("ExtensionDll.xml")>
        Public ReadOnly Property ExtensionDll() As String
            Get
                Return CType(Me("ExtensionDll"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("DrmTekkin.exe")>
        Public ReadOnly Property TekkinEditExe() As String
            Get
                Return CType(Me("TekkinEditExe"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Drm3DView.exe")>
        Public ReadOnly Property View3DExe() As String
            Get
                Return CType(Me("View3DExe"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("DrmFileConv.dll")>
        Public ReadOnly Property FileConvDll() As String
            Get
                Return CType(Me("FileConvDll"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("DrmFileConv.FileConverter")>
        Public ReadOnly Property FileConvClassName() As String
            Get
                Return CType(Me("FileConvClassName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("LayerInfo.xml")>
        Public ReadOnly Property LayerInfoFileName() As String
            Get
                Return CType(Me("LayerInfoFileName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("InputBaseData.xml")>
        Public ReadOnly Property InputBaseDataFileName() As String
            Get
                Return CType(Me("InputBaseDataFileName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("MageSizeInfo.xml")>
        Public ReadOnly Property MageSizeInfoFileName() As String
            Get
                Return CType(Me("MageSizeInfoFileName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("FileHistory.xml")>
        Public ReadOnly Property FileHistoryFileName() As String
            Get
                Return CType(Me("FileHistoryFileName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("PanelLayout.xml")>
        Public ReadOnly Property PanelLayoutFileName() As String
            Get
                Return CType(Me("PanelLayoutFileName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("PrinterSetup.ini")>
        Public ReadOnly Property PrinterIniPath() As String
            Get
                Return CType(Me("PrinterIniPath"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Manual.pdf")>
        Public ReadOnly Property LinkedManual() As String
            Get
                Return CType(Me("LinkedManual"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.example.com/drm/")>
        Public ReadOnly Property UrlHomepage() As String
            Get
                Return CType(Me("UrlHomepage"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.example.com/drm/faq/")>
        Public ReadOnly Property UrlFAQ() As String
            Get
                Return CType(Me("UrlFAQ"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("https://www.example.com/drm/download/")>
        Public ReadOnly Property UrlDownload() As String
            Get
                Return CType(Me("UrlDownload"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Drm2DView.My.MySettings
            Get
                Return Global.Drm2DView.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
