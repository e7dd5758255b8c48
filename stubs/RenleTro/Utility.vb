' Stand-in for the maker's utility library (RenleTro.Utility), which no registry serves.
' Only the members that the program calls.

Namespace RenleTro.Utility

    Public NotInheritable Class Misc
        Public Shared Function RemoveIllegalCharsInFileName(fileName As String, replacement As String) As String
            For Each c As Char In Path.GetInvalidFileNameChars()
                fileName = fileName.Replace(c.ToString(), replacement)
            Next
            Return fileName
        End Function
    End Class

    Public NotInheritable Class Security
        ''' <summary>The SHA-256 of the text's UTF-8 bytes as lowercase hex.</summary>
        Public Shared Function EncryptStringSHA256(text As String) As String
            Using sha As Global.System.Security.Cryptography.SHA256 = Global.System.Security.Cryptography.SHA256.Create()
                Return String.Concat(sha.ComputeHash(Global.System.Text.Encoding.UTF8.GetBytes(text)).Select(Function(b) b.ToString("x2")))
            End Using
        End Function
    End Class

End Namespace
