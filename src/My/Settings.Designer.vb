Option Strict On
Option Explicit On


Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://localhost:8471/Filetransfer.asmx")>  _
        Public ReadOnly Property PNFtpClient_org_pn_software_www_PN_x0020_Software_x0020_Filetransfer() As String
            Get
                Return CType(Me("PNFtpClient_org_pn_software_www_PN_x0020_Software_x0020_Filetransfer"), String)
            End Get
        End Property
    End Class
End Namespace
