' Reads the IDSYS table through a SqlConnection supplied by the caller into the typed containers
' clsDtIDSYS and clsDsIDSYS. Every method builds the same fixed SELECT over the full column list.
' It may then append a WHERE clause built from the names of the SqlParameter objects passed in,
' and an ORDER BY clause checked against a regular expression, before SqlDataAdapter.Fill runs the
' query. The methods share no state, and each one creates and disposes its own command and
' adapter. Failures other than thread aborts reach the caller as an ApplicationException, with the
' original exception kept as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbIDSYS

#Region " DataTable Retrieval "

    ''' <summary>
    ''' Returns every row of IDSYS with no filter and no ORDER BY, so the row order is whatever SQL
    ''' Server produces. The connection may be open or closed. SqlDataAdapter.Fill opens a closed
    ''' connection for the fill and closes it again, and leaves an already open one open.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtIDSYS
        Try
            Dim strSQLSelect As String
            ' The column list is repeated word for word in each method of this file, so a column
            ' added to or dropped from the table must be changed in every copy. Columns of the
            ' typed table that are absent from this list get no values from Fill.
            strSQLSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
                          "[SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], " & _
                          "[ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], " & _
                          "[MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], " & _
                          "[STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], " & _
                          "[DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                          "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], " & _
                          "[BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], " & _
                          "[GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], " & _
                          "[ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], " & _
                          "[VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], " & _
                          "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], " & _
                          "[PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], " & _
                          "[WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], " & _
                          "[PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                          "FROM [IDSYS]"
            ' Both Using blocks dispose the command and the adapter even when Fill throws. The
            ' connection is not disposed here and stays owned by the caller.
            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtData As New clsDtIDSYS()
                    ' Fill appends the result rows to the new table and returns a row count, which
                    ' is ignored here. An empty IDSYS yields an empty table, not Nothing.
                    daAdapter.Fill(dtData)
                    Return (dtData)
                End Using
            End Using
        Catch thrxAbort As System.Threading.ThreadAbortException
            ' Rethrown as is, so the general handler below does not wrap it in an
            ' ApplicationException and callers can still recognise the abort by its type.
            Throw
        Catch excError As Exception
            ' Any other failure, such as a connection error, an unknown column or a command
            ' timeout, is wrapped with the table name in the message. The original exception is
            ' kept as InnerException, so callers catch ApplicationException and read
            ' InnerException for the SqlException details.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from " & _
                                           "table ""IDSYS"": " & excError.Message(), excError)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query as GetDataTable(SqlConnection) but appends strOrderBy as an ORDER BY
    ''' clause. strOrderBy becomes part of the SQL text rather than a parameter, so it is checked
    ''' against the pattern below first, and nothing is sent to the server if the check fails.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtIDSYS
        Try
            Dim strSQLSelect As String
            ' The pattern admits only column names separated by commas, each optionally followed
            ' by ASC or DESC. So "[COMPANY_ID] DESC, [RECNUM]" and "IDSYS.RECNUM" pass, while
            ' quotes, semicolons, parentheses, dashes and other words are rejected. An empty string
            ' or a string of only spaces fails because at least one column name is required.
            If Not Regex.IsMatch(strOrderBy, "^ *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)* *$", RegexOptions.IgnoreCase) Then
                ' This exception is raised inside the Try block, so the general Catch below wraps
                ' it again. The caller receives an ApplicationException carrying the retrieval
                ' error text, whose InnerException holds the invalid sort message. If strOrderBy
                ' is Nothing, Regex.IsMatch throws ArgumentNullException, which is wrapped the
                ' same way.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The checked text is placed after ORDER BY exactly as given, keeping its spacing and
            ' case. For example, 'RECNUM desc' produces a query ending in '... FROM [IDSYS] ORDER
            ' BY RECNUM desc'.
            strSQLSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
                          "[SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], " & _
                          "[ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], " & _
                          "[MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], " & _
                          "[STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], " & _
                          "[DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                          "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], " & _
                          "[BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], " & _
                          "[GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], " & _
                          "[ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], " & _
                          "[VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], " & _
                          "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], " & _
                          "[PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], " & _
                          "[WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], " & _
                          "[PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                          "FROM [IDSYS] ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtData As New clsDtIDSYS()
                    daAdapter.Fill(dtData)
                    Return (dtData)
                End Using
            End Using
        Catch thrxAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from " & _
                                           "table ""IDSYS"": " & excError.Message(), excError)
        End Try
    End Function

    ''' <summary>
    ''' Returns the IDSYS rows that equal every supplied parameter. Each parameter name without its
    ''' '@' is used as the column name and its value as the value to compare, so callers choose the
    ''' filter columns by how they name the parameters. With no parameters the ParamArray is an
    ''' empty array, no WHERE clause is added and all rows come back.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDtIDSYS
        Try
            Dim strSQLSelect As String
            ' Holds one condition per parameter, in the order the parameters were given; the
            ' conditions are joined with AND further down.
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter

            strSQLSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
                          "[SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], " & _
                          "[ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], " & _
                          "[MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], " & _
                          "[STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], " & _
                          "[DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                          "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], " & _
                          "[BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], " & _
                          "[GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], " & _
                          "[ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], " & _
                          "[VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], " & _
                          "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], " & _
                          "[PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], " & _
                          "[WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], " & _
                          "[PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                          "FROM [IDSYS]"
            ' A Nothing element inside aspParams throws NullReferenceException at the name check,
            ' and the Catch wraps it like any other failure.
            For Each spParam In aspParams
                ' The leading '@' is required because the same name both yields the column and
                ' serves as the placeholder in the SQL text. A name such as 'COMPANY_ID' is
                ' rejected before any query is built, and the rejection reaches the caller wrapped
                ' by the Catch below.
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spParam.ParameterName)
                End If
                ' Trim strips every '@' from both ends of the name to form the bracketed column.
                ' For example, a parameter named '@COMPANY_ID' with value 5 gives '[COMPANY_ID] =
                ' @COMPANY_ID', and the server compares that column with 5.
                lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
                             spParam.ParameterName)
            Next
            ' Skipped when no parameters were passed, so the query text never ends in a bare
            ' WHERE.
            If (lstWhere.Count > 0) Then
                ' Join is the Visual Basic string function. Parameters '@COMPANY_ID' and
                ' '@BRANCH_ID' yield ' WHERE [COMPANY_ID] = @COMPANY_ID AND [BRANCH_ID] =
                ' @BRANCH_ID'. There is no OR form, so every condition must hold for a row to be
                ' returned.
                strSQLSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                ' The same SqlParameter objects are attached to the command, so their names match
                ' the placeholders written above by construction. A SqlParameter can belong to
                ' only one SqlParameterCollection at a time, so objects already attached to
                ' another command's collection are refused here.
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtData As New clsDtIDSYS()
                    daAdapter.Fill(dtData)
                    Return (dtData)
                End Using
            End Using
        Catch thrxAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from " & _
                                           "table ""IDSYS"": " & excError.Message(), excError)
        End Try
    End Function

    ''' <summary>
    ''' Combines the equality filter of the parameter overload with a checked ORDER BY. The WHERE
    ''' text is built before the sort expression is checked, so if both a parameter name and
    ''' strOrderBy are bad, the parameter error is the one reported.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtIDSYS
        Try
            Dim strSQLSelect As String
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter

            strSQLSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
                          "[SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], " & _
                          "[ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], " & _
                          "[MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], " & _
                          "[STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], " & _
                          "[DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                          "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], " & _
                          "[BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], " & _
                          "[GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], " & _
                          "[ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], " & _
                          "[VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], " & _
                          "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], " & _
                          "[PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], " & _
                          "[WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], " & _
                          "[PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                          "FROM [IDSYS]"
            ' Parameter handling here matches GetDataTable with parameters. A change to how names
            ' map to columns must be made in both places and in the Like variants.
            For Each spParam In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
                             spParam.ParameterName)
            Next
            If (lstWhere.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' Uses the same pattern as GetDataTableSort(String, SqlConnection). For example,
            ' 'BRANCH_ID, RECNUM DESC' passes, while 'RECNUM DESC NULLS' fails because only ASC or
            ' DESC may follow a column.
            If Not Regex.IsMatch(strOrderBy, "^ *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)* *$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' T-SQL requires ORDER BY to come after WHERE, which is why it is appended only after
            ' the conditions.
            strSQLSelect &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                ' Only the filter parameters are bound; the ORDER BY text is already written into
                ' the command text.
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtData As New clsDtIDSYS()
                    daAdapter.Fill(dtData)
                    Return (dtData)
                End Using
            End Using
        Catch thrxAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from " & _
                                           "table ""IDSYS"": " & excError.Message(), excError)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataTable with parameters, except that parameters holding a String value are
    ''' compared with LIKE. This lets the caller put SQL wildcards such as '%' and '_' inside the
    ''' value, since no wildcards are added here. Other value types, and parameters whose Value is
    ''' Nothing or DBNull, fall back to '='.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtIDSYS
        Try
            Dim strSQLSelect As String
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter

            strSQLSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
                          "[SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], " & _
                          "[ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], " & _
                          "[MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], " & _
                          "[STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], " & _
                          "[DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                          "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], " & _
                          "[BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], " & _
                          "[GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], " & _
                          "[ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], " & _
                          "[VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], " & _
                          "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], " & _
                          "[PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], " & _
                          "[WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], " & _
                          "[PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                          "FROM [IDSYS]"
            ' Each parameter is checked and turned into a condition in one pass, so a bad name
            ' later in the list stops the call even if earlier names were fine.
            For Each spParam In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spParam.ParameterName)
                End If
                ' The test looks at the runtime type of Value, not at the declared SqlDbType, so a
                ' parameter declared as a character type whose Value is still Nothing uses '='.
                ' For example, '@PRODUCT_ID' with value 'AB%' gives '[PRODUCT_ID] LIKE
                ' @PRODUCT_ID', which matches values that start with AB.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] " & _
                                 "LIKE " & spParam.ParameterName)
                Else
                    ' A value that is not a String, such as an Integer 12 for '@BRANCH_ID', gives
                    ' '[BRANCH_ID] = @BRANCH_ID', exactly as in the equality overload.
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
                                 spParam.ParameterName)
                End If
            Next
            ' Conditions of both kinds are joined with AND, so LIKE tests and '=' tests can be
            ' mixed in one call.
            If (lstWhere.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtData As New clsDtIDSYS()
                    daAdapter.Fill(dtData)
                    Return (dtData)
                End Using
            End Using
        Catch thrxAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from " & _
                                           "table ""IDSYS"": " & excError.Message(), excError)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE and equality filter of GetDataTableLike with a checked ORDER BY. The steps
    ''' run in the same order as in the other sorted overload: conditions first, then the sort
    ''' check, then binding and Fill.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtIDSYS
        Try
            Dim strSQLSelect As String
            Dim lstWhere As New List(Of String)
            Dim spParam As SqlParameter

            strSQLSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
                          "[SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], " & _
                          "[ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], " & _
                          "[MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], " & _
                          "[STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], " & _
                          "[DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                          "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], " & _
                          "[BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], " & _
                          "[GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], " & _
                          "[ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], " & _
                          "[VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], " & _
                          "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], " & _
                          "[PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], " & _
                          "[WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], " & _
                          "[PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                          "FROM [IDSYS]"
            For Each spParam In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & spParam.ParameterName)
                End If
                ' Uses the same String test as GetDataTableLike; the two copies must stay in step.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] " & _
                                 "LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & _
                                 spParam.ParameterName)
                End If
            Next
            If (lstWhere.Count > 0) Then
                strSQLSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' Checked after the WHERE clause is built. An expression such as 'RECNUM; SELECT 1'
            ' fails on the semicolon, and no command is created.
            If Not Regex.IsMatch(strOrderBy, "^ *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)* *$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' With '@PRODUCT_ID' set to 'X%' and strOrderBy set to 'RECNUM', the final text ends
            ' '... FROM [IDSYS] WHERE [PRODUCT_ID] LIKE @PRODUCT_ID ORDER BY RECNUM'.
            strSQLSelect &= " ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dtData As New clsDtIDSYS()
                    daAdapter.Fill(dtData)
                    Return (dtData)
                End Using
            End Using
        Catch thrxAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from " & _
                                           "table ""IDSYS"": " & excError.Message(), excError)
        End Try
    End Function

#End Region

#Region " DataSet Retrieval "

    ''' <summary>
    ''' Returns all IDSYS rows inside a clsDsIDSYS rather than a bare table, for callers that work
    ''' with the typed DataSet. It uses the same unfiltered, unsorted query as
    ''' GetDataTable(SqlConnection).
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsIDSYS
        Try
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
                          "[SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], " & _
                          "[ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], " & _
                          "[MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], " & _
                          "[STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], " & _
                          "[DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                          "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], " & _
                          "[BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], " & _
                          "[GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], " & _
                          "[ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], " & _
                          "[VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], " & _
                          "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], " & _
                          "[PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], " & _
                          "[WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], " & _
                          "[PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                          "FROM [IDSYS]"
            Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                Using daAdapter As New SqlDataAdapter(scCommand)
                    Dim dsData As New clsDsIDSYS()
                    ' The name 'IDSYS' passed to Fill selects which table of the DataSet receives
                    ' the rows. If the typed DataSet already defines a table with that name, its
                    ' columns are used; otherwise Fill creates a new table called IDSYS.
                    daAdapter.Fill(dsData, "IDSYS")
                    Return (dsData)
                End Using
            End Using
        Catch thrxAbort As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' Errors are wrapped as in the DataTable methods, with GetDataSet named in the message
            ' and the original exception kept as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from " & _
                                           "table ""IDSYS"": " & excError.Message(), excError)
        End Try
    End Function

#End Region

End Class
