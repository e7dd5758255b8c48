''' <summary>
''' Asks for the admin password. OK closes with DialogResult.OK and Password holds the entry; Cancel
''' closes with DialogResult.Cancel.
''' </summary>
Public Class FrmEnterPassword

    Public ReadOnly Property Password As String
        Get
            Return txtPassword.Text
        End Get
    End Property

End Class
