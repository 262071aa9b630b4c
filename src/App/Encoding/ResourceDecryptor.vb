' Decodes Base64 text into a string by reading its bytes as UTF-16 little-endian.
Imports guanlian_web_cut
Namespace Global.App.Encoding
    Partial Friend Class ResourceDecryptor
        Friend Shared Function DecodeBase64Unicode(ByVal encoded As String) As String
            ' Malformed Base64 input throws FormatException here.
            Dim bytes As Byte() = System.Convert.FromBase64String(encoded)
            DecodeBase64Unicode = System.Text.Encoding.Unicode.GetString(bytes, 0, bytes.Length)
        End Function
    End Class
End Namespace
