''' <summary>
''' Turns the licence's registry key name, value names and values into hex text and back. AES with
''' a fixed key and IV, so the same text always gives the same hex, which is a valid registry name.
''' </summary>
Public Class Crypt
    Private Shared ReadOnly K As Byte() = System.Text.Encoding.ASCII.GetBytes("TestFtp.Registry")

    Private Function Transform(ByVal data As Byte(), ByVal encrypting As Boolean) As Byte()
        Using a As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
            Dim t As System.Security.Cryptography.ICryptoTransform = If(encrypting, a.CreateEncryptor(K, K), a.CreateDecryptor(K, K))
            Return t.TransformFinalBlock(data, 0, data.Length)
        End Using
    End Function

    Public Function Encrypt(ByVal text As String) As String
        Return BitConverter.ToString(Transform(System.Text.Encoding.UTF8.GetBytes(text), True)).Replace("-", "")
    End Function

    Public Function Decrypt(ByVal value As Object) As String
        Dim s As String = CStr(value)
        Dim b(s.Length \ 2 - 1) As Byte
        For i As Integer = 0 To b.Length - 1
            b(i) = Convert.ToByte(s.Substring(i * 2, 2), 16)
        Next
        Return System.Text.Encoding.UTF8.GetString(Transform(b, False))
    End Function
End Class
