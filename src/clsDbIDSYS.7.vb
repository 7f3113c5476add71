Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbIDSYS

#Region "Read Rows"
    ''' <summary>
    ''' Retrieve a clsDrIDSYS object filled with the values from the identified row from the database table.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameter values. The name of each SqlParameter should match a field name and it should start with an "@". Its value is the value to match.
    '''  All SqlParameter objects in the array are used to identify the row of data to retrieve from the
    '''  database table.</param>
    ''' <returns>A clsDrIDSYS object filled with the values from the identified row from the database table.</returns>
    ''' <remarks>
    ''' Typical usage
    ''' <example>
    '''  <code>
    '''  Dim objIDSYS As clsDrIDSYS
    '''  Dim strBranchCode As String
    '''  Dim intAssistantCode As Integer
    ''' 
    '''  ' set up an SqlParameter variable with the appropriate value to match
    '''   Dim spBranchCode As New SqlParameter("@BranchCode", strBranchCode)
    '''   Dim spAssistantCode As New SqlParameter("@AssistantCode", intAssistantCode)
    ''' 
    '''  ' call the function to retrieve matching data row
    '''   objIDSYS = GetDataRow(spBranchCode, spAssistantCode)
    '''  </code>
    ''' </example>
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrIDSYS

        'declarations
        Dim dr As clsDrIDSYS = Nothing

        ' Builds one SELECT over every IDSYS column and narrows it with an AND of exact matches.
        ' Only the first row found is returned. A parameter without a leading "@" throws
        ' ApplicationException, and any other error is wrapped the same way with the original kept
        ' as InnerException. Each SqlParameter is added to this command's parameter collection,
        ' and a SqlParameter can belong to only one such collection, so pass objects not already
        ' added to another command.
        Try

            'declarations
            Dim strSQL As String
            Dim spParam As SqlParameter
            ' One condition per parameter, e.g. "@RECNUM" becomes "[RECNUM] = @RECNUM".
            Dim alstParameters As New List(Of String)

            ' create a string that represents the SQL condition
            strSQL = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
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
                "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], " & _
                "[PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], " & _
                "[PRODCAT_ID], [VML_ID] " & _
                "FROM [IDSYS]"
            ' Each parameter name doubles as the column name, so it must name an existing IDSYS
            ' column or the query fails when it runs.
            For Each spParam In aspParams
                ' Without this check a name such as "RECNUM" would give "[RECNUM] = RECNUM",
                ' comparing the column with itself instead of with the parameter value.
                If Not spParam.ParameterName.StartsWith("@") Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
                ' Trim strips every "@" from both ends, so "@@RECNUM" also becomes "[RECNUM]"
                ' while the placeholder keeps both signs.
                alstParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters there is no WHERE clause and the whole table is read. Conditions
            ' are joined with AND, so a row must match every parameter.
            If alstParameters.Count > 0 Then strSQL &= " WHERE " & Join(alstParameters.ToArray, " AND ")

            'establish database connection
            Using myConnection As New SqlConnection(g_strConnectionString)

                ' Fill uses an already open connection and leaves it open, so closing is left to
                ' the Close below and the Using block.
                myConnection.Open()

                'create SQL command
                Using myCommand As New SqlCommand(strSQL, myConnection)

                    'connect parameter to command
                    myCommand.Parameters.AddRange(aspParams)

                    'create data adapter
                    Using myDataAdapter As New SqlDataAdapter(myCommand)

                        'create datatable
                        Using dt As New clsDtIDSYS

                            'fill datatable
                            myDataAdapter.Fill(dt)

                            'return datarow
                            If dt.Rows.Count > 0 Then dr = DirectCast(dt.Rows(0), clsDrIDSYS)

                        End Using

                    End Using

                End Using

                ' Skipped when Fill throws. The Using block still closes the connection in that
                ' case.
                myConnection.Close()

            End Using

            'exception
        Catch ex As ThreadAbortException

            ' Caught ahead of the general handler so a thread abort keeps its own type instead of
            ' being wrapped in ApplicationException.
            Throw

        Catch ex As Exception

            ' The message names the method and table, and ex stays as InnerException so the SQL
            ' Server detail is not lost.
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)

        End Try

        ' Nothing when no row matched. When several rows match only the first is returned, and
        ' with no ORDER BY SQL Server does not fix which row that is.
        Return dr

    End Function

    ''' <summary>
    '''  Retrieve a clsDrIDSYS object filled with the values from the identified row from the database table.
    '''  String values are matched with LIKE, other values with "=".
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameter values. The name of each SqlParameter should match a field name and it should start with an "@". Its value is the value to match.</param>
    ''' <returns>A clsDrIDSYS object filled with the values from the identified row from the database table.</returns>
    ''' <remarks>
    ''' Typical usage
    ''' <example>
    '''  <code>
    '''  Dim objIDSYS As clsDrIDSYS
    '''  Dim strBranchCode As String
    '''  Dim intAssistantCode As Integer
    ''' 
    '''  ' set up an SqlParameter variable with the appropriate value to match
    '''   Dim spBranchCode As New SqlParameter("@BranchCode", strBranchCode)
    '''   Dim spAssistantCode As New SqlParameter("@AssistantCode", intAssistantCode)
    ''' 
    '''  ' call the function to retrieve matching data row
    '''   objIDSYS = GetDataRowLike(spBranchCode, spAssistantCode)
    '''  </code>
    ''' </example>
    ''' </remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrIDSYS

        'declarations
        Dim dr As clsDrIDSYS = Nothing

        ' Same as GetDataRow, except that parameters whose value is a String are compared with
        ' LIKE. The value may then carry the "%" and "_" wildcards. For example, "@BranchCode"
        ' with the value "AB%" gives "[BranchCode] LIKE @BranchCode" and matches any value
        ' starting with AB. All conditions are still joined with AND, and only the first matching
        ' row is returned.
        Try

            'declarations
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstParameters As New List(Of String)

            ' create a string that represents the SQL condition
            strSQL = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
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
                "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], " & _
                "[PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], " & _
                "[PRODCAT_ID], [VML_ID] " & _
                "FROM [IDSYS]"
            For Each spParam In aspParams
                ' Checked before the name is used, for the same reason as in GetDataRow.
                If Not spParam.ParameterName.StartsWith("@") Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
                ' Only the runtime type of Value decides the operator. A number passed as text is
                ' matched with LIKE, while Nothing or DBNull.Value is not a String and falls to
                ' "=".
                If TypeOf spParam.Value Is String Then
                    alstParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Under SQL Server's default ANSI_NULLS setting, "=" against a null value
                    ' matches no rows. A null value here therefore never finds rows that hold NULL
                    ' in that column.
                    alstParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' No parameters means no WHERE clause, so the first row of the whole table is
            ' returned.
            If alstParameters.Count > 0 Then strSQL &= " WHERE " & Join(alstParameters.ToArray, " AND ")

            'establish database connection
            Using myConnection As New SqlConnection(g_strConnectionString)

                myConnection.Open()

                'create SQL command
                Using myCommand As New SqlCommand(strSQL, myConnection)

                    'connect parameter to command
                    myCommand.Parameters.AddRange(aspParams)

                    'create data adapter
                    Using myDataAdapter As New SqlDataAdapter(myCommand)

                        'create datatable
                        Using dt As New clsDtIDSYS

                            'fill datatable
                            myDataAdapter.Fill(dt)

                            'return datarow
                            If dt.Rows.Count > 0 Then dr = DirectCast(dt.Rows(0), clsDrIDSYS)

                        End Using

                    End Using

                End Using

                myConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown unchanged so a thread abort is not wrapped by the handler below.
            Throw

        Catch ex As Exception

            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)

        End Try

        ' Nothing when no row matched. Of several matches only the first is returned.
        Return dr

    End Function

#End Region

#Region "Read DataTable"
    ''' <summary>
    ''' Retrieve a clsDtIDSYS object filled with all the records from the database table.
    ''' </summary>
    ''' <returns>A clsDtIDSYS object filled with all the records from the database table.</returns>
    ''' <remarks>
    ''' Typical usage
    ''' <example>
    '''  <code>
    '''  Dim dtIDSYS As clsDtIDSYS
    ''' 
    '''  ' call the function to retrieve the data table
    '''   dtIDSYS = clsDbIDSYS.GetDataTable()
    '''  </code>
    ''' </example>
    ''' </remarks>
    Friend Shared Function GetDataTable() As clsDtIDSYS

        'declarations
        Dim dt As clsDtIDSYS

        ' Reads every row of IDSYS in whatever order SQL Server returns, which is not fixed
        ' without ORDER BY. On success this never returns Nothing. An empty table gives an empty
        ' clsDtIDSYS.
        Try

            'create sql
            Dim strSQL As String = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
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
                "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], " & _
                "[PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], " & _
                "[PRODCAT_ID], [VML_ID] " & _
                "FROM [IDSYS]"

            'establish database connection
            Using myConnection As New SqlConnection(g_strConnectionString)

                myConnection.Open()

                'create SQL command
                Using myCommand As New SqlCommand(strSQL, myConnection)

                    'create data adapter
                    Using myDataAdapter As New SqlDataAdapter(myCommand)

                        'create datatable
                        dt = New clsDtIDSYS

                        'fill datatable
                        myDataAdapter.Fill(dt)

                    End Using

                End Using

                myConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown unchanged so a thread abort is not wrapped by the handler below.
            Throw

        Catch ex As Exception

            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)

        End Try

        'return datatable
        Return dt

    End Function

    ''' <summary>
    ''' Retrieve a clsDtIDSYS object filled with the records from the database table, using the specified sort option.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the "ORDER BY" parameters for the SQL search. For example, "Surname, GivenName" or "ClientID DESC"</param>
    ''' <returns>A clsDtIDSYS object filled with the records from the database table, using the specified sort option.</returns>
    ''' <remarks>
    ''' Typical usage
    ''' <example>
    '''  <code>
    '''  Dim dtIDSYS As clsDtIDSYS
    ''' 
    '''  ' call the function to retrieve the sorted data table
    '''   dtIDSYS = clsDbIDSYS.GetDataTableSort("Surname, GivenName")
    '''  </code>
    ''' </example>
    ''' </remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtIDSYS

        'declarations
        Dim dt As clsDtIDSYS

        ' Full-table read sorted by caller-supplied ORDER BY text, which goes into the SQL as is
        ' once it passes the check below. The check allows only column names separated by
        ' commas, each optionally followed by ASC or DESC. For example, "[PRODUCT_ID] DESC,
        ' RECNUM" passes, while "RECNUM;", "LEN(RECNUM)" or "RECNUM DELETE" fails. If turns
        ' Nothing into "", because Regex.IsMatch rejects a Nothing input. An empty or Nothing
        ' sort passes the check and adds no ORDER BY, so the rows come back unsorted.
        Try

            'only column names, brackets, commas, periods and sort keywords are allowed in the sort option
            If Not Regex.IsMatch(If(strOrderBy, ""), "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY option: " & strOrderBy)

            'create sql
            Dim strSQL As String = _
                    "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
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
                    "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], " & _
                    "[PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                    "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], " & _
                    "[PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]" & If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

            'establish database connection
            Using myConnection As New SqlConnection(g_strConnectionString)

                myConnection.Open()

                'create SQL command
                Using myCommand As New SqlCommand(strSQL, myConnection)

                    'create data adapter
                    Using myDataAdapter As New SqlDataAdapter(myCommand)

                        'create datatable
                        dt = New clsDtIDSYS

                        'fill datatable
                        myDataAdapter.Fill(dt)

                    End Using

                End Using

                myConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown unchanged so a thread abort is not wrapped by the handler below.
            Throw

        Catch ex As Exception

            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)

        End Try

        'return datatable
        Return dt

    End Function

    ''' <summary>
    ''' Retrieve a clsDtIDSYS object filled with the values from the identified rows from the database table.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameter values. The name of each SqlParameter should match a field name and it should start with an "@". Its value is the value to match.</param>
    ''' <returns>A clsDtIDSYS object filled with the values from the identified rows from the database table.</returns>
    ''' <remarks>
    ''' Typical usage
    ''' <example>
    '''  <code>
    '''  Dim dtIDSYS As clsDtIDSYS
    '''  Dim strBranchCode As String
    '''  Dim intAssistantCode As Integer
    ''' 
    '''  ' set up an SqlParameter variable with the appropriate value to match
    '''   Dim spBranchCode As New SqlParameter("@BranchCode", strBranchCode)
    '''   Dim spAssistantCode As New SqlParameter("@AssistantCode", intAssistantCode)
    ''' 
    '''  ' call the function to retrieve matching data rows
    '''   dtIDSYS = GetDataTable(spBranchCode, spAssistantCode)
    '''  </code>
    ''' </example>
    ''' </remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtIDSYS

        'declarations
        Dim dt As clsDtIDSYS

        ' Returns every row matching all parameters by "=". With no parameters the whole table is
        ' returned. When nothing matches the result is an empty table, not Nothing. The same
        ' SqlParameter rules as GetDataRow apply: a leading "@", a name equal to a column, and
        ' objects not already added to another command.
        Try

            'declarations
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstParameters As New List(Of String)

            ' create a string that represents the SQL condition
            strSQL = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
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
                "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], " & _
                "[PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], " & _
                "[PRODCAT_ID], [VML_ID] " & _
                "FROM [IDSYS]"
            For Each spParam In aspParams
                ' Checked before the name is used, for the same reason as in GetDataRow.
                If Not spParam.ParameterName.StartsWith("@") Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
                ' "@RECNUM" becomes "[RECNUM] = @RECNUM". Trim removes every leading and trailing
                ' "@".
                alstParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' No parameters means no WHERE clause and the whole table.
            If alstParameters.Count > 0 Then strSQL &= " WHERE " & Join(alstParameters.ToArray, " AND ")

            'establish database connection
            Using myConnection As New SqlConnection(g_strConnectionString)

                myConnection.Open()

                'create SQL command
                Using myCommand As New SqlCommand(strSQL, myConnection)

                    'connect parameter to command
                    myCommand.Parameters.AddRange(aspParams)

                    'create data adapter
                    Using myDataAdapter As New SqlDataAdapter(myCommand)

                        'create datatable
                        dt = New clsDtIDSYS

                        'fill datatable
                        myDataAdapter.Fill(dt)

                    End Using

                End Using

                myConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown unchanged so a thread abort is not wrapped by the handler below.
            Throw

        Catch ex As Exception

            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)

        End Try

        'return datatable
        Return dt

    End Function

    ''' <summary>
    ''' Retrieve a clsDtIDSYS object filled with the values from the identified rows from the database table, using the specified sort option.
    ''' </summary>
    ''' <param name="strOrderBy">A string containing the "ORDER BY" parameters for the SQL search. For example, "Surname, GivenName" or "ClientID DESC"</param>
    ''' <param name="aspParams">An array of SqlParameter values. The name of each SqlParameter should match a field name and it should start with an "@". Its value is the value to match.</param>
    ''' <returns>A clsDtIDSYS object filled with the values from the identified rows from the database table.</returns>
    ''' <remarks>
    ''' Typical usage
    ''' <example>
    '''  <code>
    '''  Dim dtIDSYS As clsDtIDSYS
    '''  Dim strBranchCode As String
    '''  Dim intAssistantCode As Integer
    ''' 
    '''  ' set up an SqlParameter variable with the appropriate value to match
    '''   Dim spBranchCode As New SqlParameter("@BranchCode", strBranchCode)
    '''   Dim spAssistantCode As New SqlParameter("@AssistantCode", intAssistantCode)
    ''' 
    '''  ' call the function to retrieve matching data rows
    '''   dtIDSYS = GetDataTableSort("Surname, GivenName", spBranchCode, spAssistantCode)
    '''  </code>
    ''' </example>
    ''' </remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtIDSYS

        'declarations
        Dim dt As clsDtIDSYS

        ' Combines the filter and the sort. Parameters build the WHERE clause exactly as in
        ' GetDataTable, and strOrderBy must pass the same check as the sort-only
        ' overload. An empty result is an empty table, not Nothing.
        Try

            'declarations
            Dim strSQL As String
            Dim spParam As SqlParameter
            Dim alstParameters As New List(Of String)

            ' create a string that represents the SQL condition
            strSQL = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], " & _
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
                "[WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], " & _
                "[PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], " & _
                "[PRODCAT_ID], [VML_ID] " & _
                "FROM [IDSYS]"
            For Each spParam In aspParams
                ' Checked before the name is used, for the same reason as in GetDataRow.
                If Not spParam.ParameterName.StartsWith("@") Then Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
                alstParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            ' WHERE has to come before ORDER BY in the SQL text, so the conditions are appended
            ' first.
            If alstParameters.Count > 0 Then strSQL &= " WHERE " & Join(alstParameters.ToArray, " AND ")
            'only column names, brackets, commas, periods and sort keywords are allowed in the sort option
            If Not Regex.IsMatch(If(strOrderBy, ""), "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY option: " & strOrderBy)
            ' The sort text is checked before this line and before the connection opens, so an
            ' invalid sort fails without a database round trip.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

            'establish database connection
            Using myConnection As New SqlConnection(g_strConnectionString)

                myConnection.Open()

                'create SQL command
                Using myCommand As New SqlCommand(strSQL, myConnection)

                    'connect parameter to command
                    myCommand.Parameters.AddRange(aspParams)

                    'create data adapter
                    Using myDataAdapter As New SqlDataAdapter(myCommand)

                        'create datatable
                        dt = New clsDtIDSYS

                        'fill datatable
                        myDataAdapter.Fill(dt)

                    End Using

                End Using

                myConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown unchanged so a thread abort is not wrapped by the handler below.
            Throw

        Catch ex As Exception

            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)

        End Try

        'return datatable
        Return dt

    End Function

#End Region

End Class
