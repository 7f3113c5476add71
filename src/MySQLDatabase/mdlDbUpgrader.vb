Imports System.Data.SqlClient

Namespace Global.Valtatia.VeltaRio.MySQLDatabase

    ''' <summary>
    ''' One numbered change to the database: the SQL batch that makes it.
    ''' </summary>
    Public Class UpgradeDetail
        Public Sub New(ByVal intUpgradeID As Integer, ByVal strDescription As String, ByVal strSQL As String)
            UpgradeID = intUpgradeID
            Description = strDescription
            SQL = strSQL
        End Sub
        Public Property UpgradeID As Integer
        Public Property Description As String
        Public Property SQL As String
    End Class

    ''' <summary>
    ''' Keeps the log table name used by the existence check, the CREATE TABLE, the per-upgrade
    ''' lookup and the INSERT. The name is joined into the SQL text because a table name cannot be
    ''' passed as a parameter.
    ''' </summary>
    Public Module mdlDbUpgrader

        Private Const m_strLogTable As String = "EXI_DbUpgrades"

        ''' <summary>
        ''' Applies, in order, each upgrade whose UpgradeID is not yet recorded in EXI_DbUpgrades,
        ''' each with its record in one transaction, so a second run applies nothing twice. Any
        ''' failure is thrown to the caller.
        ''' </summary>
        Public Sub DoUpgradeDatabase(ByVal strConnectionString As String, ByVal udUpgrades As UpgradeDetail())
            Using cnSql As New SqlConnection(strConnectionString)
                cnSql.Open()

                ' Creates the log table on the first run. The check matches the table name in any
                ' schema. The same command is then reused for the CREATE TABLE; its @TableName
                ' parameter stays attached, but the new text does not use it.
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @TableName", cnSql)
                    cmd.Parameters.AddWithValue("@TableName", m_strLogTable)
                    If CInt(cmd.ExecuteScalar()) = 0 Then
                        cmd.CommandText = "CREATE TABLE [" & m_strLogTable & "] ([UpgradeID] int NOT NULL PRIMARY KEY, [Description] nvarchar(255) NULL, [DateApplied] datetime NOT NULL)"
                        cmd.ExecuteNonQuery()
                    End If
                End Using

                ' Upgrades run in array order, not sorted by UpgradeID. An ID that is already
                ' logged is skipped, so a second array entry with the same ID is never applied.
                For Each udUpgrade As UpgradeDetail In udUpgrades
                    Using cmd As New SqlCommand("SELECT COUNT(*) FROM [" & m_strLogTable & "] WHERE [UpgradeID] = @UpgradeID", cnSql)
                        cmd.Parameters.AddWithValue("@UpgradeID", udUpgrade.UpgradeID)
                        If CInt(cmd.ExecuteScalar()) > 0 Then Continue For
                    End Using

                    ' If the upgrade SQL or the INSERT throws, Commit is not reached and disposing
                    ' the transaction rolls both back. The upgrade then stays unlogged and is
                    ' retried on the next run, and later upgrades are not attempted.
                    Using tnSql As SqlTransaction = cnSql.BeginTransaction()
                        Using cmd As New SqlCommand(udUpgrade.SQL, cnSql, tnSql)
                            ' The whole SQL text is sent as one batch, so it cannot contain GO
                            ' separators, which are a client-tool keyword and not T-SQL.
                            cmd.ExecuteNonQuery()
                        End Using
                        Using cmd As New SqlCommand("INSERT INTO [" & m_strLogTable & "] ([UpgradeID], [Description], [DateApplied]) VALUES (@UpgradeID, @Description, @DateApplied)", cnSql, tnSql)
                            cmd.Parameters.AddWithValue("@UpgradeID", udUpgrade.UpgradeID)
                            cmd.Parameters.AddWithValue("@Description", udUpgrade.Description)
                            ' The applied time is the local clock of the machine running this
                            ' code, not the server's time.
                            cmd.Parameters.AddWithValue("@DateApplied", DateTime.Now)
                            cmd.ExecuteNonQuery()
                        End Using
                        tnSql.Commit()
                    End Using
                Next
            End Using
        End Sub

    End Module

End Namespace
