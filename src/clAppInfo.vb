''' <summary>
''' Asks a remote SOAP service whether this edition and version is outdated, and fetches the
''' download and license-purchase URLs. Each method builds its own client, closes it after a
''' successful call and aborts it on any exception. On failure the version check returns
''' ERROR_WHILE_REQUESTING and the URL methods return an empty string.
''' </summary>
Public Class clAppInfo

    Function IsOldVersion(ByVal CheckOnly As Boolean) As Integer
        Dim ret As GenProcs.enumAppInfoVersion
        Dim TypeVersion As String
        ret = GenProcs.enumAppInfoVersion.ERROR_WHILE_REQUESTING
        TypeVersion = "LITE"
        Dim objService As DiggerAppInfo.ServiceSoapClient = Nothing
        Try
            ' The edition sent defaults to "LITE" and becomes "PRO" only when _IsProVersion is
            ' set.
            If GenProcs._IsProVersion Then TypeVersion = "PRO"
            Dim licence As String
            objService = New DiggerAppInfo.ServiceSoapClient
            licence = My.Settings.DigLicense.ToString

            ' The service's integer reply is cast onto the enum with no range check.
            ret = CType(objService.SQLDigger_ClIsPervVersion(TypeVersion, Application.ProductVersion, "3", licence, CheckOnly), GenProcs.enumAppInfoVersion)
            objService.Close()
        Catch ex As Exception
            ret = GenProcs.enumAppInfoVersion.ERROR_WHILE_REQUESTING
            ' The client stays Nothing if its constructor threw, hence the check before Abort.
            If objService IsNot Nothing Then objService.Abort()
        End Try
        Return ret

    End Function

   
    Function GetDownloadURL() As String
        Dim srvInfo As New DiggerAppInfo.ServiceSoapClient
        Dim sret As String
        sret = ""
        Try
            sret = srvInfo.GetURLDownload("SQLDigger").ToString
            srvInfo.Close()
        Catch ex As Exception
            srvInfo.Abort()

        End Try
        Return sret
    End Function

    Function GetBuyLicenseURL() As String
        Dim srvInfo As New DiggerAppInfo.ServiceSoapClient
        Dim sret As String
        sret = ""
        Try
            sret = srvInfo.GetURLBuyLicense("SQLDigger").ToString
            srvInfo.Close()
        Catch ex As Exception
            srvInfo.Abort()

        End Try
        Return sret
    End Function

End Class
