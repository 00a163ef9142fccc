Imports QuaneRex.DAL
Public Class clsLicMgr
    Private clsrij As New RijnDaelEncrypter.HashCaller
    Dim chrDelim As String = "|"

    Private Const gblFree = " Basic Edition "
    Private Const gblUnl = "*** UNLICENSED COPY ***    Please license at http://www.licensing.example "
    Private Const gblEval = "*** EVALUATION COPY ***    Please license at http://www.licensing.example "

    Friend Sub verifyFile(ByVal tmpPath As String, ByRef res As String, ByRef LicString As String)
        Dim sr As New System.IO.StreamReader(tmpPath)
        Dim resString As String = sr.ReadToEnd
        sr.Close()
        Dim Ptxt As String = ParseDelimitedString(resString, 6, chrDelim)
        LicString = resString
        Dim parts() As String
        parts = Split(Ptxt, ",")


        Dim lNum As String = clsrij.strDecrypt(parts(0).ToString)
        Dim custURL As String = parts(1).ToString
        Dim custsite As String = parts(2).ToString
        Dim custLic As String = parts(3).ToString
        Dim custVer As String = parts(4).ToString
        Dim custProd As String = clsrij.strDecrypt(parts(5).ToString)
        Dim custURL2 As String = clsrij.strDecrypt(custURL)
        Dim custSite2 As String = clsrij.strDecrypt(custsite)
        res = verifyInfo(custURL, custsite, lNum, custLic, custVer, custProd)

    End Sub
    Public Function ParseDelimitedString(strToParse As String, NumberOfSections As Integer, chrDelim As String) As String
        Dim strWork As String = strToParse & chrDelim
        Dim intCounter As Integer = 1
        Dim intLength As Integer = Len(Trim(strWork))
        Dim strChar As String = ""
        Dim intSeq As Integer = 0

        'do not edit, initialize at 0.
        Dim strAryTags(NumberOfSections) As String
        While intCounter <= intLength
            strChar = strChar & Mid$(strWork, intCounter, 1)
            If Mid$(strWork, intCounter, 1) = chrDelim Then
                strAryTags(intSeq) = Mid$(strChar, 1, Len(strChar) - 1)
                strChar = ""
                intSeq = intSeq + 1
            End If
            intCounter = intCounter + 1
        End While
        ParseDelimitedString = Join(strAryTags, ",")
    End Function


    Public Function verifyInfo(ByVal tmpzip As String, ByVal tmpCompayname As String, ByVal tmpVersion As String, ByVal tmpMisc1 As String, ByVal tmpMisc2 As String, ByVal tmpURL As String) As String
        Dim res As String
        Dim clsC As New clsCommon
        res = gblFree

        tmpzip = Replace(tmpzip, "-", "", 1)

        Dim tmpName As String = clsC.GetSettings("Common.StoreName")
        Dim tmpSite As String = clsC.GetSettings("storeinformationsettings.storeurl")
        Dim sver As String = "QuaneRex " & clsC.GetSettings("storeinformationsettings.currentversion")


        tmpURL = Replace(tmpURL, "http://", "", 1)
        tmpURL = Replace(tmpURL, "/", "", 1)
        tmpSite = Replace(tmpSite, "http://", "", 1)
        tmpSite = Replace(tmpSite, "/", "", 1)

        Try

            If LCase(tmpVersion).Trim = LCase(sver).Trim Then
                If LCase(tmpSite).Trim = LCase(tmpURL).Trim Then
                    'nothing to do yet.
                End If
            End If

        Catch ex As Exception
            res = "The license currently being used is for " & sver & ".  Please upgrade this license at http://www.licensing.example"
        End Try

        verifyInfo = res

    End Function


    Public Function GetQuaneRexVersion(ByVal tmpzip As String, ByVal tmpCompayname As String, ByVal tmpVersion As String, ByVal tmpMisc1 As String, ByVal tmpMisc2 As String, ByVal tmpURL As String) As String
        Dim res As String

        res = gblFree

        Dim clsC As New clsCommon
        tmpzip = Replace(tmpzip, "-", "", 1)

        Dim tmpName As String = clsC.GetSettings("Common.StoreName")
        Dim tmpSite As String = clsC.GetSettings("storeinformationsettings.storeurl")
        Dim sver As String = "QuaneRex " & clsC.GetSettings("storeinformationsettings.currentversion")


        tmpURL = Replace(tmpURL, "http://", "", 1)
        tmpURL = Replace(tmpURL, "/", "", 1)
        tmpSite = Replace(tmpSite, "http://", "", 1)
        tmpSite = Replace(tmpSite, "/", "", 1)
        Try

            If LCase(tmpVersion).Trim = LCase(sver).Trim Then
                If LCase(tmpSite).Trim = LCase(tmpURL).Trim Then
                    res = tmpVersion
                End If
            End If

        Catch ex As Exception
        End Try

        GetQuaneRexVersion = res
    End Function
    Public Function ReadLicenseForKey(key As String) As String
        'Reads the license file and returns the key specified.. 
        'Return "NF" if the key is not found or Return "Empty" if Either no file or no lines.. 
        Dim retstring As String = "NF"
        Dim chrDelim As String = "|"
        Dim tmpPath As String = Application.StartupPath & "\QuaneRex.lic"
        Dim itmKey As String = ""
        Dim itmValue As String = ""

        If System.IO.File.Exists(tmpPath) Then
            For Each line As String In System.IO.File.ReadAllLines(tmpPath)
                Dim parts() As String = Split(ParseDelimitedString(line, 2, chrDelim), ",")
                Try
                    itmKey = clsrij.strDecrypt(parts(0).ToString)
                Catch ex As Exception
                End Try
                Try
                    itmValue = clsrij.strDecrypt(parts(1).ToString)
                Catch ex As Exception

                End Try

                If LCase(itmKey) = LCase(key) Then
                    retstring = itmValue
                    Exit For
                End If
            Next
        Else
            retstring = "Empty"
        End If

        ReadLicenseForKey = retstring

    End Function
    Public Function ReadLicenseForValue(value As String) As String
        'Reads the license file and returns the key specified.. 
        'Return "NF" if the key is not found or Return "Empty" if Either no file or no lines.. 
        Dim retstring As String = "NF"
        Dim chrDelim As String = "|"
        Dim tmpPath As String = Application.StartupPath & "\QuaneRex.lic"
        Dim itmKey As String = ""
        Dim itmValue As String = ""

        If System.IO.File.Exists(tmpPath) Then
            For Each line As String In System.IO.File.ReadAllLines(tmpPath)
                Dim parts() As String = Split(ParseDelimitedString(line, 2, chrDelim), ",")
                Try
                    itmKey = clsrij.strDecrypt(parts(0).ToString)
                Catch ex As Exception
                End Try
                Try
                    itmValue = clsrij.strDecrypt(parts(1).ToString)
                Catch ex As Exception

                End Try

                If LCase(Replace(itmValue, "http://", "", 1, -1)) = LCase(Replace(value, "http://", "", 1, -1)) Then
                    retstring = itmKey
                    Exit For
                End If
            Next
        Else
            retstring = "Empty"
        End If

        ReadLicenseForValue = retstring

    End Function

End Class
