Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The suite's one-line text cipher (ss.dat, vSft.dat, vvSft.dat, Prm.dat, the service log and
''' the key files): TripleDES keyed with the MD5 hash of the suite's pass phrase, one Base64 line.
''' </summary>
Public Class EncDecMD5
    Private Const Frase As String = "EncDecMD5"

    Private Function Cifrador() As TripleDESCryptoServiceProvider
        Dim des As New TripleDESCryptoServiceProvider
        Using md5 As New MD5CryptoServiceProvider
            des.Key = md5.ComputeHash(Encoding.UTF8.GetBytes(Frase))
        End Using
        des.Mode = CipherMode.ECB
        des.Padding = PaddingMode.PKCS7
        Return des
    End Function

    Public Function EncryptPassword(ByVal strTexto As String) As String
        Dim bytes = Encoding.UTF8.GetBytes(If(strTexto, ""))
        Using des = Cifrador()
            Return Convert.ToBase64String(des.CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length))
        End Using
    End Function

    Public Function DecryptPassword(ByVal strTexto As String) As String
        Dim bytes = Convert.FromBase64String(If(strTexto, "").Trim())
        Using des = Cifrador()
            Return Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length))
        End Using
    End Function
End Class
