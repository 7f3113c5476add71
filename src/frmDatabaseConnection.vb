Public Class frmDatabaseConnection

    ''' <summary>
    ''' The connection string uses the keys that the status strip parses: Data Source, Initial
    ''' Catalog, User ID and Password.
    ''' </summary>
    Private Function BuildConnectionString() As String
        Return "Data Source=" & txtServer.Text.Trim & ";Initial Catalog=" & txtDatabase.Text.Trim &
            ";User ID=" & txtUsername.Text.Trim & ";Password=" & txtPassword.Text
    End Function

    ''' <summary>
    ''' Only a connection that opens is kept: it is saved to the settings file and the dialog
    ''' returns Yes. Otherwise the dialog stays open.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim strConnectionString As String = BuildConnectionString()
        Me.Cursor = Cursors.WaitCursor
        Dim blnConnected As Boolean = clsMethods.ConnectToDatabase(strConnectionString)
        Me.Cursor = Cursors.Default
        If Not blnConnected Then
            MessageBox.Show("Unable to connect to the database. Please check the details and try again.", "Information")
            Exit Sub
        End If

        g_strConnectionString = strConnectionString
        g_AppSettings.SQLConnectionString = strConnectionString
        g_AppSettings.SaveSettings()
        Me.DialogResult = DialogResult.Yes
    End Sub

End Class
