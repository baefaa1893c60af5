Namespace My

    ' The outside servers and folders the program uses, each pointed at this machine by default.
    Partial Friend NotInheritable Class MySettings

        ' Registration SMS gateway (sovereign.sendsms1).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8125/prioritysms")>  _
        Public ReadOnly Property PrioritySmsUrl() As String
            Get
                Return CType(Me("PrioritySmsUrl"), String)
            End Get
        End Property

        ' Bulk SMS gateway (SMS screen).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8125/sms-gateway")>  _
        Public ReadOnly Property SmsGatewayUrl() As String
            Get
                Return CType(Me("SmsGatewayUrl"), String)
            End Get
        End Property

        ' Web server of the bulk SMS campaigns' XML (SMS screen), which the gateway fetches.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8125/sms")>  _
        Public ReadOnly Property SmsXmlUrl() As String
            Get
                Return CType(Me("SmsXmlUrl"), String)
            End Get
        End Property

        ' Paytm transaction status (Paytm screen).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8125/paytm")>  _
        Public ReadOnly Property PaytmUrl() As String
            Get
                Return CType(Me("PaytmUrl"), String)
            End Get
        End Property

        ' FTP host of the NEFT modification documents (upload).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ftp://127.0.0.1:2121")>  _
        Public ReadOnly Property NeftFtpUrl() As String
            Get
                Return CType(Me("NeftFtpUrl"), String)
            End Get
        End Property

        ' FTPS host of the NEFT modification documents (history screen).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ftp://127.0.0.1:2121")>  _
        Public ReadOnly Property NeftFtpsUrl() As String
            Get
                Return CType(Me("NeftFtpsUrl"), String)
            End Get
        End Property

        ' FTP host the NEFT documents are downloaded from (admin screen).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ftp://127.0.0.1:2121")>  _
        Public ReadOnly Property NeftDocsFtpUrl() As String
            Get
                Return CType(Me("NeftDocsFtpUrl"), String)
            End Get
        End Property

        ' FTP host of the SMS delivery reports.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ftp://127.0.0.1:2121")>  _
        Public ReadOnly Property SmsReportFtpUrl() As String
            Get
                Return CType(Me("SmsReportFtpUrl"), String)
            End Get
        End Property

        ' FTP host of global1.Download (pre-result archives).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1:2121")>  _
        Public ReadOnly Property FtpIP() As String
            Get
                Return CType(Me("FtpIP"), String)
            End Get
        End Property

        ' FTP login.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ftpuser")>  _
        Public ReadOnly Property FtpUser() As String
            Get
                Return CType(Me("FtpUser"), String)
            End Get
        End Property

        ' FTP password.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("ftppwd")>  _
        Public ReadOnly Property FtpPassword() As String
            Get
                Return CType(Me("FtpPassword"), String)
            End Get
        End Property

        ' Folder that stands for drive D:.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("/var/tmp/MiveZa-D")>  _
        Public ReadOnly Property DDrive() As String
            Get
                Return CType(Me("DDrive"), String)
            End Get
        End Property

    End Class
End Namespace
