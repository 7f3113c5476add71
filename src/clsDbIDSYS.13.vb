' Reads rows of the IDSYS table into typed containers: the DataTable variants return a clsDtIDSYS,
' and the DataSet variants return a clsDsIDSYS filled under the table name "IDSYS". Every method
' selects the same fixed column list. The parameterised variants build their WHERE clause from the
' SqlParameter names themselves: each name minus its leading '@' is the column, and the conditions
' are joined with AND. The Sort variants append the caller's ORDER BY text verbatim. The caller
' supplies the connection and transaction, and every failure except a thread abort is rethrown as
' an ApplicationException wrapping the original.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbIDSYS

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtIDSYS
        Try
            ' Collects one "[column] = @name" condition per parameter, to be AND-joined after the
            ' loop.
            Dim aswParameterList As New List(Of String)
            ' The select list fixes which columns reach the returned table; a column added to the
            ' table is not read unless it is added here and in every sibling method.
            Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

            For Each spParameter As System.Data.SqlClient.SqlParameter In aspParams
                ' This exception is raised inside the Try, so the generic Catch wraps it again;
                ' the caller sees the missing-'@' text inside the retrieval error message.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' The parameter name doubles as the column name: "@TILL_ID" becomes "[TILL_ID] =
                ' @TILL_ID". Trim removes '@' from both ends. Nothing here checks the name against
                ' the select list, so an unknown column only fails when the server runs the query.
                aswParameterList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next

            ' With no parameters the WHERE clause is skipped entirely and every row in IDSYS is
            ' returned.
            If aswParameterList.Count > 0 Then
                strSQL += " WHERE " & Join(aswParameterList.ToArray, " AND ")
            End If

            ' strOrderBy is inserted as SQL text, not as a parameter, so it must already be a
            ' valid column list such as "[RECNUM] DESC". An empty string leaves a bare ORDER BY
            ' that the server rejects.
            strSQL += " ORDER BY " & strOrderBy

            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameters are attached after the text is built; each placeholder written
                ' into the WHERE clause is matched by the parameter object of the same name.
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaAdaptor As New SqlDataAdapter(scmdSelect)
                    Dim dt As New clsDtIDSYS
                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' already open connection is left open. The rows are loaded into a fresh,
                    ' empty table.
                    sdaAdaptor.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch outer As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged rather than wrapped, so callers see the
            ' original exception type.
            Throw
        Catch ex As Exception
            ' Every other failure, including a bad parameter name or a SQL error, becomes an
            ' ApplicationException whose InnerException holds the original for diagnosis.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filtered read with no ORDER BY, so row order is whatever the server returns. String-valued
    ''' parameters are matched with LIKE and all others with =. The caller therefore puts any
    ''' wildcards in the value itself: a value of "AB%" matches entries starting with AB.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtIDSYS
        Try
            Dim aswParameterList As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

            ' Rejects any parameter name lacking the leading '@' before building its condition.
            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                ' The choice depends on the runtime type of Value, not on the parameter's declared
                ' SqlDbType. A Nothing or DBNull value is not a String, so it gets "= @name",
                ' which under default ANSI_NULLS settings matches no row.
                If TypeOf spParameter.Value Is String Then
                    ' A string value without wildcard characters behaves like an exact match under
                    ' LIKE.
                    aswParameterList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    ' Numbers, dates and other non-string values keep plain equality, as in
                    ' GetDataTableSort.
                    aswParameterList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next

            ' With no parameters the whole table is returned unfiltered.
            If aswParameterList.Count > 0 Then
                strSQL += " WHERE " & Join(aswParameterList.ToArray, " AND ")
            End If

            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Values are bound by name here; the placeholders written into the text must match
                ' these parameter names exactly.
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaAdaptor As New SqlDataAdapter(scmdSelect)
                    Dim dt As New clsDtIDSYS
                    ' Fill loads the rows into the new table, opening and closing the connection
                    ' only if it was closed on entry.
                    sdaAdaptor.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch outer As System.Threading.ThreadAbortException
            ' Lets a thread abort pass through without being wrapped.
            Throw
        Catch ex As Exception
            ' Wraps the failure with the table name and keeps the original exception as
            ' InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines GetDataTableLike's filter rules (LIKE for strings, = otherwise) with the ORDER BY
    ''' text appended as in GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtIDSYS
        Try
            Dim aswParameterList As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

            For Each spParameter As SqlParameter In aspParams
                ' Name check first, so a malformed parameter aborts the call before any SQL is
                ' sent.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                ' Strings are matched with LIKE so the caller can pass wildcard patterns; other
                ' types use equality.
                If TypeOf spParameter.Value Is String Then
                    aswParameterList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    aswParameterList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next

            ' No parameters means no WHERE, leaving an unfiltered but still sorted query.
            If aswParameterList.Count > 0 Then
                strSQL += " WHERE " & Join(aswParameterList.ToArray, " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so it is appended only after the conditions
            ' are joined.
            strSQL += " ORDER BY " & strOrderBy

            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Attaches the same parameter objects whose names produced the conditions above.
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaAdaptor As New SqlDataAdapter(scmdSelect)
                    Dim dt As New clsDtIDSYS
                    ' Rows go into a new, empty table, so repeated calls never merge results.
                    sdaAdaptor.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch outer As System.Threading.ThreadAbortException
            ' Thread aborts propagate unchanged.
            Throw
        Catch ex As Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered, unsorted read of every IDSYS row into a new dataset.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsIDSYS
        Try
            Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdaptor As New SqlDataAdapter(scmdSelect)
                    Dim ds As New clsDsIDSYS
                    ' Passing "IDSYS" as the source table makes Fill load the rows into the
                    ' dataset's table of that name, creating the table if the dataset has none.
                    sdaAdaptor.Fill(ds, "IDSYS")
                    Return ds
                End Using
            End Using
        Catch outer As System.Threading.ThreadAbortException
            ' Rethrows thread aborts as they are.
            Throw
        Catch ex As Exception
            ' Wraps every other error; the message names the table and carries the original text.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered read with caller ordering; strOrderBy goes straight after FROM [IDSYS] because
    ''' there is no WHERE clause to place before it.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsIDSYS
        Try
            Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS] ORDER BY " & strOrderBy
            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdaptor As New SqlDataAdapter(scmdSelect)
                    Dim ds As New clsDsIDSYS
                    ' Loads into the dataset table named "IDSYS", as in the parameterless
                    ' GetDataSet.
                    sdaAdaptor.Fill(ds, "IDSYS")
                    Return ds
                End Using
            End Using
        Catch outer As System.Threading.ThreadAbortException
            ' Rethrows thread aborts unchanged.
            Throw
        Catch ex As Exception
            ' Other failures are wrapped, keeping the original exception as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filtered dataset read. Unlike GetDataTableLike, every parameter, string or not, is matched
    ''' with =, so a value such as "AB%" matches only that literal text.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsIDSYS
        Try
            Dim aswParameterList As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

            For Each spParameter As SqlParameter In aspParams
                ' A name without '@' is rejected, and the resulting exception is wrapped by the
                ' Catch below.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' The parameter name minus '@' is used as the column: "@DEPT_ID" becomes
                ' "[DEPT_ID] = @DEPT_ID".
                aswParameterList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next

            ' With zero parameters this behaves like the parameterless GetDataSet overload.
            If aswParameterList.Count > 0 Then
                strSQL += " WHERE " & Join(aswParameterList.ToArray, " AND ")
            End If

            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Binds the values whose names were written into the WHERE clause.
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaAdaptor As New SqlDataAdapter(scmdSelect)
                    Dim ds As New clsDsIDSYS
                    ' Rows land in the dataset table named "IDSYS".
                    sdaAdaptor.Fill(ds, "IDSYS")
                    Return ds
                End Using
            End Using
        Catch outer As System.Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw
        Catch ex As Exception
            ' Wraps any other failure with context and keeps the original as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset counterpart of GetDataTableSort: conditions are AND-joined, equality only, then the
    ''' caller's ORDER BY text is appended.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsIDSYS
        Try
            Dim aswParameterList As New List(Of String)
            Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Builds one equality condition per parameter, named after the parameter.
                aswParameterList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next

            ' The WHERE clause is emitted only when at least one parameter was given.
            If aswParameterList.Count > 0 Then
                strSQL += " WHERE " & Join(aswParameterList.ToArray, " AND ")
            End If

            ' Appended after WHERE so the statement order stays valid; an empty strOrderBy leaves
            ' a bare ORDER BY that the server rejects.
            strSQL += " ORDER BY " & strOrderBy

            Using scmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Each placeholder in the text gets its value from the matching parameter object.
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaAdaptor As New SqlDataAdapter(scmdSelect)
                    Dim ds As New clsDsIDSYS
                    ' Fill opens a closed connection for the duration of the load and puts the
                    ' rows into the "IDSYS" table of the new dataset.
                    sdaAdaptor.Fill(ds, "IDSYS")
                    Return ds
                End Using
            End Using
        Catch outer As System.Threading.ThreadAbortException
            ' Thread aborts propagate as they are.
            Throw
        Catch ex As Exception
            ' All other errors become an ApplicationException with the original kept as
            ' InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Function

End Class
