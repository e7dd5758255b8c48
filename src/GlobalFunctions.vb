Imports System.Data.SqlClient

Module GlobalFunctions
    Friend Function ApplicationDataFolder() As String
        ' A Static local keeps its value between calls, so the folder path is built only once per
        ' run.
        Static cachedApplicationDataFolder As String = Nothing

        If cachedApplicationDataFolder Is Nothing Then
            ' The path is built as CommonApplicationData, then the company name, then the product
            ' name. In the names, characters not allowed in file names are replaced with an
            ' underscore.
            cachedApplicationDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            cachedApplicationDataFolder = IO.Path.Combine(cachedApplicationDataFolder,
                                                          RenleTro.Utility.Misc.RemoveIllegalCharsInFileName(My.Application.Info.CompanyName, "_"))
            cachedApplicationDataFolder = IO.Path.Combine(cachedApplicationDataFolder,
                                                          RenleTro.Utility.Misc.RemoveIllegalCharsInFileName(My.Application.Info.ProductName, "_"))
        End If

        Return cachedApplicationDataFolder
    End Function

    Public Function RemoveIllegalCharsInFileName(ByVal fileName As String) As String
        ' Splitting on every invalid character and joining the pieces drops those characters. For
        ' example, "a/b" becomes "ab".
        Return String.Concat(fileName.Split(IO.Path.GetInvalidFileNameChars()))
    End Function

    Public Function RemoveIllegalCharsInFileName(ByVal fileName As String, ByVal replacementChar As Char) As String
        ' Each invalid character is replaced in turn. For example, "a/b" with '_' gives "a_b".
        Return IO.Path.GetInvalidFileNameChars().Aggregate(fileName, Function(current, c) current.Replace(c.ToString(), CStr(replacementChar)))
    End Function

    ''' <summary>
    ''' The connect timeout is fixed at 5 seconds. The user name and password are set only when
    ''' integrated security is off; otherwise they are ignored.
    ''' </summary>
    Private Function BuildSqlConnectionString(ByVal instanceName As String,
                                              ByVal databaseName As String,
                                              ByVal UseIntegratedSEcurity As Boolean,
                                              ByVal USerName As String,
                                              ByVal Password As String) As String
        Dim builder = New SqlConnectionStringBuilder() With {
            .ApplicationName = My.Application.Info.ProductName,
            .ConnectTimeout = 5,
            .DataSource = instanceName,
            .InitialCatalog = databaseName
        }

        If UseIntegratedSEcurity = True Then
            builder.IntegratedSecurity = True
        Else
            builder.IntegratedSecurity = False
            builder.UserID = USerName
            builder.Password = Password
        End If

        Return builder.ConnectionString
    End Function


End Module
