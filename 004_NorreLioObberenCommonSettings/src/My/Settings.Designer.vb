Namespace My

    ''' <summary>
    ''' Application settings of the settings library. The program's app.config can override the
    ''' registration service address under this class's section; the default is the stand-in on
    ''' this machine.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "12.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8731/CalneroWebWPF/CalneroWebWPF.asmx")>  _
        Public ReadOnly Property ObberenCommonSettings_MelleMex_CalneroWebWPF() As String
            Get
                Return CType(Me("ObberenCommonSettings_MelleMex_CalneroWebWPF"),String)
            End Get
        End Property
    End Class
End Namespace
