Namespace Core.Setting
    Public Module ServerSiteSettingHelper
        ''' <summary>The SQL Server connection string of a server site.</summary>
        Public Function GetConnectionString(setting As IServerSiteSetting) As String
            ' Server and database come straight from the setting, and the builder escapes their
            ' values.
            Dim b As New System.Data.SqlClient.SqlConnectionStringBuilder With {.DataSource = setting.DatabaseLocation, .InitialCatalog = setting.DatabaseName}
            ' A Nothing or empty user name selects Windows integrated security and leaves the
            ' password out. Otherwise SQL sign-in uses the user and password.
            If String.IsNullOrEmpty(setting.DatabaseUsername) Then
                b.IntegratedSecurity = True
            Else
                b.UserID = setting.DatabaseUsername
                b.Password = setting.DatabasePassword
            End If
            Return b.ConnectionString
        End Function
    End Module
End Namespace
