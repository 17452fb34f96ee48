Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

''' <summary>
''' Keys and ciphers of the e-invoice gateway calls: the AppKey, the public-key encryption of the
''' sign-in payload, and AES-256 (ECB, PKCS7, Base64 text) with the AppKey or the session key.
''' </summary>
Public Class EncryptDecrypt

    ''' <summary>
    ''' A new random 32-byte AES-256 key (the AppKey sent at sign-in).
    ''' </summary>
    Public Shared Function generateSecureKey() As Byte()
        Using aes As Aes = Aes.Create()
            aes.KeySize = 256
            aes.GenerateKey()
            Return aes.Key
        End Using
    End Function

    ''' <summary>
    ''' Encrypts with the gateway's RSA public key, taken from its certificate in the PublicKey
    ''' folder beside the exe, and returns Base64.
    ''' </summary>
    Public Shared Function EncryptTextWithPublicKey(data As Byte()) As String
        Dim PublicKeyPath As String = System.AppDomain.CurrentDomain.BaseDirectory & "//PublicKey//certificate_publickey_27102018.cer"
        Dim cert As New X509Certificate2(PublicKeyPath)
        Using rsa As RSA = cert.GetRSAPublicKey()
            Return Convert.ToBase64String(rsa.Encrypt(data, RSAEncryptionPadding.Pkcs1))
        End Using
    End Function

    ''' <summary>
    ''' Decrypts Base64 text with an AES-256 key and returns the plain bytes.
    ''' </summary>
    Public Shared Function DecryptBySymmetricKey(encryptedText As String, key As Byte()) As Byte()
        Dim dataToDecrypt As Byte() = Convert.FromBase64String(encryptedText)
        Using aes As Aes = Aes.Create()
            aes.KeySize = 256
            aes.Mode = CipherMode.ECB
            aes.Padding = PaddingMode.PKCS7
            aes.Key = key
            Using decryptor As ICryptoTransform = aes.CreateDecryptor()
                Return decryptor.TransformFinalBlock(dataToDecrypt, 0, dataToDecrypt.Length)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Encrypts the UTF-8 text with the Base64 session key and returns Base64.
    ''' </summary>
    Public Shared Function EncryptBySymmetricKey(text As String, sek As String) As String
        Dim dataToEncrypt As Byte() = Encoding.UTF8.GetBytes(text)
        Using aes As Aes = Aes.Create()
            aes.KeySize = 256
            aes.Mode = CipherMode.ECB
            aes.Padding = PaddingMode.PKCS7
            aes.Key = Convert.FromBase64String(sek)
            Using encryptor As ICryptoTransform = aes.CreateEncryptor()
                Return Convert.ToBase64String(encryptor.TransformFinalBlock(dataToEncrypt, 0, dataToEncrypt.Length))
            End Using
        End Using
    End Function
End Class
