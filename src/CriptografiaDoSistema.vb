Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Cipher of the access file: each line is AES-256-CBC (PKCS7 padding) of the UTF-8 text,
''' written as Base64. The same key and IV make the lines with
''' openssl enc -aes-256-cbc -K (Chave em hex) -iv (Vetor em hex) -base64 -A
''' </summary>
Module CriptografiaDoSistema
    Private ReadOnly Chave As Byte() = Encoding.ASCII.GetBytes("MelreTo-AcessoBancoDados-Chave32")
    Private ReadOnly Vetor As Byte() = Encoding.ASCII.GetBytes("MelreTo-Vetor-16")

    Public Function Descriptografar(texto As String) As String
        Using aes As Aes = Aes.Create()
            Dim cifrado As Byte() = Convert.FromBase64String(texto.Trim())
            Using decifrador As ICryptoTransform = aes.CreateDecryptor(Chave, Vetor)
                Return Encoding.UTF8.GetString(decifrador.TransformFinalBlock(cifrado, 0, cifrado.Length))
            End Using
        End Using
    End Function
End Module
