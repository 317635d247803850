Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts the stored connection settings with one fixed key: the same text always gives the same
''' Base64 text, so an encrypted setting name finds its value again.
''' </summary>
Friend NotInheritable Class CryptoHelper

    Private Const FixedKeyText As String = "CALTEVEX.com.DNSettings"

    Private Shared Function CreateAlgorithm() As SymmetricAlgorithm
        Dim algorithm As Aes = Aes.Create()
        Using sha As SHA256 = SHA256.Create()
            Dim hash As Byte() = sha.ComputeHash(Encoding.UTF8.GetBytes(FixedKeyText))
            algorithm.Key = hash
            algorithm.IV = hash.Take(16).ToArray()
        End Using
        Return algorithm
    End Function

    Friend Shared Function EncryptWithFixedKey(ByVal text As String) As String
        Dim data As Byte() = Encoding.UTF8.GetBytes(text)
        Using algorithm As SymmetricAlgorithm = CreateAlgorithm(), encryptor As ICryptoTransform = algorithm.CreateEncryptor()
            Return Convert.ToBase64String(encryptor.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    ''' <summary>
    ''' A blank text, such as a missing setting, gives a blank text.
    ''' </summary>
    Friend Shared Function DecryptWithFixedKey(ByVal text As String) As String
        If String.IsNullOrEmpty(text) Then
            Return String.Empty
        End If
        Dim data As Byte() = Convert.FromBase64String(text)
        Using algorithm As SymmetricAlgorithm = CreateAlgorithm(), decryptor As ICryptoTransform = algorithm.CreateDecryptor()
            Return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

End Class
