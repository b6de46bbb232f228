Imports System.Security.Cryptography

Namespace Passwordstate
    Public Class Crypto

        Public Shared Function GenerateKey(Length As Integer) As Byte()
            ' VB array bounds are upper indexes, so Length - 1 gives exactly Length bytes.
            Dim Key(Length - 1) As Byte
            Using Generator = RandomNumberGenerator.Create()
                Generator.GetBytes(Key)
            End Using
            Return Key
        End Function

        Public Shared Function ToHexString(Bytes As Byte()) As String
            ' Each byte becomes two uppercase hex digits, so 31 bytes give 62 characters.
            Return String.Concat(Bytes.Select(Function(b) b.ToString("X2")))
        End Function

    End Class
End Namespace
