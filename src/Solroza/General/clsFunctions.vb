' Both public methods get their cipher from CreateAes, so encryption and decryption share one key
' derived from the constant pass phrase and salt. Only the IV changes from file to file.
' DecryptFile can read back only what EncryptFile wrote.
Namespace Global.Solroza.General

    ''' <summary>
    ''' Encrypts a product's connection file in place and decrypts it into another file, with AES
    ''' under the program's own key. An encrypted file holds the random IV, then the cipher text.
    ''' </summary>
    Public Class clsFunctions

        Private Const sPassPhrase As String = "DBConn product connection file"
        Private Shared ReadOnly abSalt() As Byte = System.Text.Encoding.ASCII.GetBytes("Solroza.General")

        Public Sub EncryptFile(ByVal sFileName As String)
            Dim abPlain() As Byte = IO.File.ReadAllBytes(sFileName)
            Using objAes As Security.Cryptography.Aes = CreateAes()
                ' A fresh random IV for each encryption means the same plain file gives different
                ' cipher text each time. DecryptFile needs this IV, so it is stored in front of
                ' the cipher text.
                objAes.GenerateIV()
                Using objEnc As Security.Cryptography.ICryptoTransform = objAes.CreateEncryptor()
                    IO.File.WriteAllBytes(sFileName, objAes.IV.Concat(objEnc.TransformFinalBlock(abPlain, 0, abPlain.Length)).ToArray())
                End Using
            End Using
        End Sub

        Public Sub DecryptFile(ByVal sSource As String, ByVal sTarget As String)
            Dim abData() As Byte = IO.File.ReadAllBytes(sSource)
            Using objAes As Security.Cryptography.Aes = CreateAes()
                ' AES blocks are 128 bits, so the first 16 bytes are taken as the IV.
                objAes.IV = abData.Take(objAes.BlockSize \ 8).ToArray()
                Using objDec As Security.Cryptography.ICryptoTransform = objAes.CreateDecryptor()
                    ' Decrypts from byte 16 to the end. For example, a 48-byte file gives 32 bytes
                    ' of cipher text.
                    IO.File.WriteAllBytes(sTarget, objDec.TransformFinalBlock(abData, objAes.IV.Length, abData.Length - objAes.IV.Length))
                End Using
            End Using
        End Sub

        Private Shared Function CreateAes() As Security.Cryptography.Aes
            Dim objAes As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
            Using objKey As New Security.Cryptography.Rfc2898DeriveBytes(sPassPhrase, abSalt, 1000)
                ' PBKDF2 with fixed inputs gives the same 32-byte (256-bit) key on every call.
                objAes.Key = objKey.GetBytes(32)
            End Using
            ' The caller owns the returned object and disposes it through its Using block.
            Return objAes
        End Function
    End Class
End Namespace
