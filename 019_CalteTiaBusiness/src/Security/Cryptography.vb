' Hashes a string with MD5: its UTF-8 bytes go through the hasher, and each of the 16 digest bytes
' is written as two lowercase hex digits.
Namespace Security

    Public Class Cryptography

        ''' <summary>
        ''' MD5 of the UTF-8 bytes of input, as 32 lowercase hex characters.
        ''' </summary>
        Public Shared Function getMd5Hash(ByVal input As String) As String
            Using md5Hasher As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
                ' A Nothing input throws ArgumentNullException from GetBytes.
                Dim data As Byte() = md5Hasher.ComputeHash(System.Text.Encoding.UTF8.GetBytes(input))
                Dim sb As New System.Text.StringBuilder(32)
                For Each b As Byte In data
                    sb.Append(b.ToString("x2"))
                Next
                Return sb.ToString()
            End Using
        End Function

    End Class

End Namespace
