Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' 暗号化ユーティリティ
''' </summary>
Public Class EncryptUtil

    ''' <summary>
    ''' Base64 の TripleDES 暗号文を、パスワードから作ったキーと IV で復号します。
    ''' Base64 でない値や、このパスワードで復号できない値は "" を返します。
    ''' </summary>
    Public Shared Function DecryptString(ByVal encrypted As String, ByVal password As String) As String
        ' A value that is not Base64 throws in FromBase64String, and a failing decryption throws
        ' as well; the Catch turns either case into "".
        Try
            Using des As New TripleDESCryptoServiceProvider
                ' The key and IV both come from one SHA-1 of the UTF-8 password, cut or padded to
                ' KeySize/8 and BlockSize/8 bytes (24 and 8 with the defaults).
                des.Key = TruncateHash(password, des.KeySize \ 8)
                des.IV = TruncateHash(password, des.BlockSize \ 8)
                Dim data() As Byte = Convert.FromBase64String(encrypted)
                Using ms As New MemoryStream
                    Using cs As New CryptoStream(ms, des.CreateDecryptor(), CryptoStreamMode.Write)
                        cs.Write(data, 0, data.Length)
                        ' FlushFinalBlock checks and strips the padding, so a wrong password
                        ' usually throws here rather than giving garbage.
                        cs.FlushFinalBlock()
                        Return Encoding.UTF8.GetString(ms.ToArray())
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Shared Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Using sha1 As New SHA1CryptoServiceProvider
            Dim hash() As Byte = sha1.ComputeHash(Encoding.UTF8.GetBytes(key))
            ' SHA-1 gives 20 bytes, so ReDim Preserve pads the 24-byte key with four zero bytes
            ' and keeps only the first 8 bytes for the IV.
            ReDim Preserve hash(length - 1)
            Return hash
        End Using
    End Function

End Class
