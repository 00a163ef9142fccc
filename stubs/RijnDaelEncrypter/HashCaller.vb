' Stand-in for the RijnDaelEncrypter library (HashCaller): not to be had here.
' Real AES with a key of its own; Base64 text out, so no '|', ',' or spaces.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace RijnDaelEncrypter
    Public Class HashCaller
        Private Shared ReadOnly Key As Byte() = New Rfc2898DeriveBytes("stubs.RijnDaelEncrypter", Encoding.UTF8.GetBytes("HashCallerSalt"), 1000).GetBytes(32)

        Public Function strEncrypt(s As String) As String
            Using aes As Aes = Aes.Create()
                aes.Key = Key
                aes.GenerateIV()
                Using ms As New MemoryStream()
                    ms.Write(aes.IV, 0, aes.IV.Length)
                    Using cs As New CryptoStream(ms, aes.CreateEncryptor(), CryptoStreamMode.Write)
                        Dim b = Encoding.UTF8.GetBytes(If(s, ""))
                        cs.Write(b, 0, b.Length)
                    End Using
                    Return Convert.ToBase64String(ms.ToArray())
                End Using
            End Using
        End Function

        Public Function strDecrypt(s As String) As String
            Dim data = Convert.FromBase64String(s)
            Using aes As Aes = Aes.Create()
                aes.Key = Key
                Dim iv(15) As Byte
                Array.Copy(data, iv, 16)
                aes.IV = iv
                Using cs As New CryptoStream(New MemoryStream(data, 16, data.Length - 16), aes.CreateDecryptor(), CryptoStreamMode.Read)
                    Using sr As New StreamReader(cs, Encoding.UTF8)
                        Return sr.ReadToEnd()
                    End Using
                End Using
            End Using
        End Function
    End Class
End Namespace
