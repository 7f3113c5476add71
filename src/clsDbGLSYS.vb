' Hands out per-branch sequence numbers from a counter column of GLSYS. The read, the increment
' and a duplicate check against TRANSH.REF2 all run on one connection inside one SQL transaction,
' so the counter row stays locked until commit. The class holds no state of its own and reads the
' connection from g_strConnectionString.
Imports System.Data.SqlClient


Friend NotInheritable Class clsDbGLSYS
    ''' <summary>
    ''' Reads counter strFieldName for the branch, stores it plus one, and returns the new value. It
    ''' returns -1 when the new value already appears as TRANSH.REF2, but the increment is still
    ''' committed. Example: 41 becomes 42, and 42 is returned, or -1 if REF2 '42' exists.
    ''' </summary>
    Friend Shared Function GetIDByFieldName(ByVal intBranchID As Integer, ByVal strFieldName As String, ByVal strTableName As String) As Integer
        Dim intReturn As Integer = 0
        Try

            Using connection As New SqlConnection(g_strConnectionString)
                connection.Open()
                Using transaction As SqlTransaction = connection.BeginTransaction("GetGLSysTransaction")
                    Dim strSQL As String = ""
                    Using command As SqlCommand = connection.CreateCommand()
                        command.Connection = connection
                        command.Transaction = transaction
                        ' UPDLOCK with HOLDLOCK keeps the branch's GLSYS row locked from this read
                        ' until the transaction ends, so a second caller waits here instead of
                        ' reading the same counter value. strFieldName goes into the SQL text as
                        ' given, so it must name an existing column.
                        strSQL = "Select " & strFieldName & " FROM GLSYS WITH (UPDLOCK, HOLDLOCK) WHERE [BRANCH_ID] = @BranchID"

                        command.CommandText = strSQL
                        command.Parameters.Clear()
                        command.Parameters.AddWithValue("@BranchID", intBranchID)
                        ' With no GLSYS row for the branch, ExecuteScalar returns Nothing and CInt
                        ' gives 0, so the result is 1 while the UPDATE below changes no row. A
                        ' NULL column value raises an InvalidCastException instead.
                        Dim tempReturn As Integer = CInt(command.ExecuteScalar())
                        intReturn = tempReturn + 1
                        strSQL = "UPDATE GLSYS set " & strFieldName & " = @NewValue WHERE [BRANCH_ID] = @BranchID"

                        command.CommandText = strSQL
                        command.Parameters.Clear()
                        command.Parameters.AddWithValue("@NewValue", intReturn)
                        command.Parameters.AddWithValue("@BranchID", intBranchID)
                        command.ExecuteNonQuery()

                        strSQL = "Select Count(ID) FROM TRANSH WHERE [REF2] = @Ref2"
                        command.CommandText = strSQL
                        command.Parameters.Clear()
                        ' REF2 is compared as text against the new value.
                        command.Parameters.AddWithValue("@Ref2", CStr(intReturn))
                        Dim intCount As Integer = CInt(command.ExecuteScalar())

                        If (intCount > 0) Then
                            intReturn = -1
                        End If

                        ' Commit is the last step. If it throws, the rollback undoes the counter
                        ' update and the exception goes to the caller. An exception before this
                        ' point leaves the transaction uncommitted when the Using block disposes
                        ' it.
                        Try
                            transaction.Commit()
                        Catch exp As System.Exception
                            transaction.Rollback()
                            Throw
                        End Try
                    End Using
                End Using
            End Using
        Catch exp As System.Exception
            Throw exp
        End Try

        Return intReturn
    End Function


End Class
