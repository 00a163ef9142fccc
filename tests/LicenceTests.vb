Imports quaneRex

''' <summary>The licence file lines the selector and licence screen write, as clsLicMgr reads them.</summary>
<Collection("Program")>
Public Class LicenceTests
    ''' <summary>
    ''' ProductScreenJobsTests also rewrites this file; the shared Program collection keeps the two
    ''' classes from running at once.
    ''' </summary>
    Private ReadOnly licPath As String = Path.Combine(Application.StartupPath, "QuaneRex.lic")

    <Fact>
    Public Sub LicenceKeyIsFoundOrReportedMissing()
        ' ReadAllBytes throws if the file is absent, so it must exist beforehand; Finally writes
        ' these bytes back even when an assert fails.
        Dim saved = File.ReadAllBytes(licPath)
        Try
            Dim lm As New clsLicMgr
            File.Delete(licPath)
            Assert.Equal("Empty", lm.ReadLicenseForKey("ProductNo"))

            Dim enc As New RijnDaelEncrypter.HashCaller
            File.WriteAllText(licPath, enc.strEncrypt("") & vbCrLf & enc.strEncrypt("ProductNo") & "|" & enc.strEncrypt("NOPFR-EN34B-NNS78-M23IU-9IDD1") & vbCrLf)
            ' Asking for productno finds ProductNo, so key case is ignored; a key not in the file
            ' gives NF.
            Assert.Equal("NOPFR-EN34B-NNS78-M23IU-9IDD1", lm.ReadLicenseForKey("productno"))
            Assert.Equal("NF", lm.ReadLicenseForKey("OrderNo"))
        Finally
            File.WriteAllBytes(licPath, saved)
        End Try
    End Sub

    <Fact>
    Public Sub ParseDelimitedStringJoinsTheSections()
        Dim lm As New clsLicMgr
        ' Each of the count sections is followed by a comma, and sections past the input's end
        ' stay empty.
        Assert.Equal("a,b,", lm.ParseDelimitedString("a|b", 2, "|"))
        Assert.Equal("key,,", lm.ParseDelimitedString("key", 2, "|"))
    End Sub
End Class
