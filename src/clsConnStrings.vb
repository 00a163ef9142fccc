' Switches the stored connection string in the executable's config between plain and converted
' form. SetConnStrings passes text lacking "Data Source" through r.strDecrypt, and EncConnString
' passes text containing it through r.strEncrypt. Both write the result back and refresh the
' section so later reads see it.
Imports System.Configuration
Imports Telerik.WinControls
Imports RijnDaelEncrypter
Public Class clsConnStrings
    Dim r As HashCaller = New HashCaller
    Public Sub StateCheck()
        Dim EncState As String
        Try
            EncState = My.Settings.EncState
        Catch ex As Exception
        End Try
        If My.Settings.EncState = "NeedtoEncrypt" Then
        End If
    End Sub

    Public Sub SetConnStrings()
        Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        Dim strConn As String

        strConn = config.ConnectionStrings.ConnectionStrings("quaneRex.My.MySettings.cs").ConnectionString
        Dim newstrConn As String = ""
        ' The check is case-insensitive, and a plain string is written back unchanged, so repeated
        ' calls change nothing.
        If InStr(strConn, "Data Source", CompareMethod.Text) = 0 Then
            newstrConn = r.strDecrypt(strConn)
        Else
            newstrConn = strConn
        End If
        config.ConnectionStrings.ConnectionStrings("quaneRex.My.MySettings.cs").ConnectionString = newstrConn
        config.Save(ConfigurationSaveMode.Modified)
        ConfigurationManager.RefreshSection(config.ConnectionStrings.SectionInformation.SectionName)
    End Sub

    Public Sub EncConnString()
        Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        Dim strConn As String

        strConn = config.ConnectionStrings.ConnectionStrings("quaneRex.My.MySettings.cs").ConnectionString
        Dim newstrConn As String = ""
        ' Only plain strings are converted, so a second call leaves an already converted value as
        ' it is.
        If InStr(strConn, "Data Source", CompareMethod.Text) <> 0 Then
            newstrConn = r.strEncrypt(strConn)
        Else
            newstrConn = strConn
        End If
        config.ConnectionStrings.ConnectionStrings("quaneRex.My.MySettings.cs").ConnectionString = newstrConn
        config.Save(ConfigurationSaveMode.Modified)
        ConfigurationManager.RefreshSection(config.ConnectionStrings.SectionInformation.SectionName)
    End Sub

End Class
