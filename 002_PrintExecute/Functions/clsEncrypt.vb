Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' 文字列の暗号化・復号。キー文字列から AES の鍵と IV を作るので、同じ文字列とキーは常に同じ暗号文（Base64）になる。
''' </summary>
Public Class clsEncrypt

    ''' <summary>
    ''' Each call derives a fresh key and IV from avKeyString, encrypts the UTF-8 bytes and returns
    ''' the ciphertext as Base64 text.
    ''' </summary>
    Public Function EncryptString(ByVal avSourceString As String, ByVal avKeyString As String) As String
        ' UTF-8 lets any text, Japanese included, round-trip, because DecryptString decodes the
        ' result as UTF-8 as well.
        Dim bytSource As Byte() = Encoding.UTF8.GetBytes(avSourceString)
        ' Both Using objects are disposed when the block ends. With the Aes default padding, the
        ' ciphertext is padded to whole 16-byte blocks. For example, a 5-byte input gives 16
        ' bytes, which is 24 Base64 characters.
        Using objAes As Aes = CreateAes(avKeyString), objEncryptor As ICryptoTransform = objAes.CreateEncryptor()
            Return Convert.ToBase64String(objEncryptor.TransformFinalBlock(bytSource, 0, bytSource.Length))
        End Using
    End Function

    ''' <summary>EncryptString の結果でない文字列は例外になる。</summary>
    Public Function DecryptString(ByVal avEncryptString As String, ByVal avKeyString As String) As String
        ' Text that is not Base64 raises a FormatException here, before any key is derived.
        Dim bytSource As Byte() = Convert.FromBase64String(avEncryptString)
        Using objAes As Aes = CreateAes(avKeyString), objDecryptor As ICryptoTransform = objAes.CreateDecryptor()
            ' UTF8Encoding(False, True) throws on invalid byte sequences instead of substituting
            ' replacement characters. A wrong key normally fails even earlier, at the padding
            ' check inside TransformFinalBlock.
            Return New UTF8Encoding(False, True).GetString(objDecryptor.TransformFinalBlock(bytSource, 0, bytSource.Length))
        End Using
    End Function

    ''' <summary>
    ''' The returned Aes belongs to the caller, and both callers dispose it through their Using
    ''' blocks.
    ''' </summary>
    Private Function CreateAes(ByVal avKeyString As String) As Aes
        Dim objAes As Aes = Aes.Create()
        Dim bytKey As Byte() = Encoding.UTF8.GetBytes(avKeyString)
        Using objSha As SHA256 = SHA256.Create(), objMd5 As MD5 = MD5.Create()
            ' SHA-256 always yields 32 bytes, so the key is 256 bits however long or short the key
            ' string is.
            objAes.Key = objSha.ComputeHash(bytKey)
            ' MD5 yields 16 bytes, which is exactly the AES block size that the IV requires.
            objAes.IV = objMd5.ComputeHash(bytKey)
        End Using
        Return objAes
    End Function

End Class
