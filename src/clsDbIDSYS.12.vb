' Reads rows of the IDSYS table into typed ADO.NET containers: a filled DataSet, a whole table, or
' a single row. Each method sends the same fixed column list. The filtered methods add a WHERE
' clause built from the caller's SqlParameter objects, whose names (minus the '@') name the
' columns and whose values stay bound rather than spliced into the text; the sort variant instead
' appends a pattern-checked ORDER BY. Conditions are joined with AND, and the Like variants
' compare string values with LIKE and all others with '='. Every method fills through a
' SqlDataAdapter, rethrows thread aborts untouched, and wraps any other failure in an
' ApplicationException that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbIDSYS
    ''' <summary>
    ''' Returns a new clsDsIDSYS whose "IDSYS" table holds every matching row, or every row when no
    ''' parameters are given. Unlike the other readers it takes no transaction, so its command runs
    ''' outside any transaction, and SqlClient refuses to execute it on a connection that has a
    ''' pending local transaction.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsIDSYS
        Try
            Dim strSQL As String
            Dim astrWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter

            ' Build SELECT
            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], " & _
                      "[SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], " & _
                      "[ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], " & _
                      "[BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], " & _
                      "[GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], " & _
                      "[TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], " & _
                      "[FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                      "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                      "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], " & _
                      "[SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], " & _
                      "[IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                      "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], " & _
                      "[BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], " & _
                      "[PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                      "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                      "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], " & _
                      "[PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                      "FROM [IDSYS]"

            ' Build WHERE
            For Each spParam In aspParams
                ' A name without the leading '@' is refused before any SQL is sent. Because this
                ' throw sits inside the Try, the general Catch below wraps it again, so the caller
                ' gets an ApplicationException whose inner exception carries this message.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only a value of type String selects LIKE; DBNull.Value, numbers, dates and
                ' SqlTypes values such as SqlString all fall to '='. The caller puts any wildcards
                ' in the value itself: "AB%" matches text starting with AB, while a value with no
                ' % or _ behaves as an exact match under the column's collation, and a literal %
                ' or _ in the data still acts as a wildcard.
                If TypeOf spParam.Value Is String Then
                    ' Trim strips '@' from both ends, so "@BRANCH_ID" yields "[BRANCH_ID] LIKE
                    ' @BRANCH_ID". The name without '@' must be an IDSYS column, because it
                    ' becomes an identifier in the SQL text, while the value travels only in the
                    ' bound parameter.
                    astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A DBNull.Value produces "= @name", which under the default ANSI_NULLS
                    ' setting matches no row, so this path cannot select rows where the column is
                    ' NULL.
                    astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With several parameters the conditions are ANDed: @RECNUM and @BRANCH_ID give "WHERE
            ' [RECNUM] = @RECNUM AND [BRANCH_ID] = @BRANCH_ID". With none, no WHERE is added and
            ' the whole table is read.
            If astrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWhere.ToArray, " AND ")

            ' The same parameter objects used to build the WHERE text are attached to the command,
            ' so each placeholder finds a value of the same name. A SqlParameter can belong to
            ' only one command's collection, so the caller must pass objects not already attached
            ' to another command.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Add parameters
                cmSelect.Parameters.AddRange(aspParams)

                Using daTable As New SqlClient.SqlDataAdapter(cmSelect)
                    ' Fill Typed DataSet
                    GetRecordLike = New clsDsIDSYS
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' while an already open connection is left open. Rows go into the table named
                    ' "IDSYS" inside the new DataSet.
                    daTable.Fill(GetRecordLike, "IDSYS")
                End Using
            End Using
        Catch eX As Threading.ThreadAbortException
            ' A thread abort is rethrown as is rather than wrapped, so code that handles aborts
            ' still sees the original exception type.
            Throw
        Catch eX As Exception
            ' Every other failure, including the '@' check above and SQL errors such as an unknown
            ' column name, is wrapped with the table name and the original message, and the
            ' original stays available as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from table ""IDSYS"": " & eX.Message, eX)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row the server sends for the unfiltered table, or Nothing when the table
    ''' is empty; without an ORDER BY, SQL does not fix which row comes first. stTransaction may be
    ''' Nothing when the connection has no pending transaction; otherwise it must be that
    ''' connection's current transaction.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction) As clsDrIDSYS
        Try
            Dim strSQL As String

            ' Build SELECT
            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], " & _
                    "[SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], " & _
                    "[ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], " & _
                    "[BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], " & _
                    "[GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], " & _
                    "[TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], " & _
                    "[FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                    "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], " & _
                    "[SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], " & _
                    "[IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], " & _
                    "[BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], " & _
                    "[PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                    "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], " & _
                    "[PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            ' Enlisting the command in stTransaction lets the read see that transaction's
            ' uncommitted changes and keeps SqlClient from refusing it on a connection with a
            ' pending local transaction.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daTable As New SqlClient.SqlDataAdapter(cmSelect)
                    Using dtTable As New clsDtIDSYS
                        daTable.Fill(dtTable)
                        ' The function result stays Nothing unless a row exists. The assignment
                        ' converts the DataRow to clsDrIDSYS, so the row the table creates must be
                        ' of that type, or the conversion fails and is wrapped below.
                        If dtTable.Rows.Count > 0 Then GetDataRow = dtTable.Rows(0)
                    End Using
                End Using
            End Using
        Catch eX As Threading.ThreadAbortException
            Throw
        Catch eX As Exception
            ' Fill errors land here and are wrapped, for instance a transaction that belongs to
            ' another connection or has already been completed.
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & eX.Message, eX)
        End Try
    End Function

    ''' <summary>
    ''' Returns a single row by exact match: every parameter becomes an '=' condition whatever its
    ''' value type, so a string such as "AB%" is compared literally, unlike in GetDataRowLike. Gives
    ''' Nothing when no row matches.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrIDSYS
        Try
            Dim strSQL As String
            Dim astrWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter

            ' Build SELECT
            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], " & _
                    "[SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], " & _
                    "[ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], " & _
                    "[BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], " & _
                    "[GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], " & _
                    "[TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], " & _
                    "[FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                    "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], " & _
                    "[SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], " & _
                    "[IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], " & _
                    "[BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], " & _
                    "[PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                    "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], " & _
                    "[PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            ' Build WHERE
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each parameter yields "[name] = @name"; @RECNUM and @TILL_ID together give
                ' "WHERE [RECNUM] = @RECNUM AND [TILL_ID] = @TILL_ID".
                astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            If astrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWhere.ToArray, " AND ")

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Add parameters
                cmSelect.Parameters.AddRange(aspParams)

                Using daTable As New SqlClient.SqlDataAdapter(cmSelect)
                    Using dtTable As New clsDtIDSYS
                        daTable.Fill(dtTable)
                        ' Only Rows(0) is kept. With several matches the rest are discarded
                        ' without any error, and with no ORDER BY the server chooses which one
                        ' comes first.
                        If dtTable.Rows.Count > 0 Then GetDataRow = dtTable.Rows(0)
                    End Using
                End Using
            End Using
        Catch eX As Threading.ThreadAbortException
            Throw
        Catch eX As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & eX.Message, eX)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE-or-'=' choice of GetRecordLike with the single-row result of GetDataRow,
    ''' and runs inside stTransaction. A pattern such as "A%" can match many rows, but only the
    ''' first one returned is kept.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrIDSYS
        Try
            Dim strSQL As String
            Dim astrWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter

            ' Build SELECT
            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], " & _
                    "[SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], " & _
                    "[ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], " & _
                    "[BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], " & _
                    "[GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], " & _
                    "[TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], " & _
                    "[FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                    "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], " & _
                    "[SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], " & _
                    "[IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], " & _
                    "[BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], " & _
                    "[PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                    "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], " & _
                    "[PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            ' Build WHERE
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values become LIKE patterns and all other values exact comparisons, the
                ' same rule as in GetRecordLike.
                If TypeOf spParam.Value Is String Then
                    astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            If astrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWhere.ToArray, " AND ")

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Add parameters
                cmSelect.Parameters.AddRange(aspParams)

                Using daTable As New SqlClient.SqlDataAdapter(cmSelect)
                    Using dtTable As New clsDtIDSYS
                        daTable.Fill(dtTable)
                        ' Nothing is returned when no row matches the pattern.
                        If dtTable.Rows.Count > 0 Then GetDataRowLike = dtTable.Rows(0)
                    End Using
                End Using
            End Using
        Catch eX As Threading.ThreadAbortException
            Throw
        Catch eX As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & eX.Message, eX)
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole IDSYS table, unfiltered and unsorted, into a new clsDtIDSYS within
    ''' stTransaction. An empty table yields an empty clsDtIDSYS, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction) As clsDtIDSYS
        Try
            Dim strSQL As String

            ' Build SELECT
            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], " & _
                    "[SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], " & _
                    "[ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], " & _
                    "[BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], " & _
                    "[GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], " & _
                    "[TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], " & _
                    "[FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                    "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], " & _
                    "[SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], " & _
                    "[IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], " & _
                    "[BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], " & _
                    "[PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                    "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], " & _
                    "[PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            ' Passing stTransaction ties the read to the caller's open transaction; Nothing is
            ' accepted when the connection has none pending.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daTable As New SqlClient.SqlDataAdapter(cmSelect)
                    ' Fill Typed DataTable
                    GetDataTable = New clsDtIDSYS
                    ' Unlike in GetDataRow, the table here is the returned object and is not
                    ' disposed, so the caller owns it.
                    daTable.Fill(GetDataTable)
                End Using
            End Using
        Catch eX As Threading.ThreadAbortException
            Throw
        Catch eX As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & eX.Message, eX)
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole table like the unfiltered GetDataTable, but appends strOrderBy as an ORDER
    ''' BY clause. Because that clause is SQL text rather than a bound parameter, it is checked
    ''' against a pattern before it is placed in the query.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal stTransaction As SqlClient.SqlTransaction) As clsDtIDSYS
        ' Further cases: "dbo.IDSYS.RECNUM asc" passes through the dotted-name part and
        ' IgnoreCase, and spaces around commas are allowed. A tab or line break anywhere fails,
        ' since only spaces are matched, and a string of spaces alone passes and then drops the
        ' ORDER BY. A refused value throws inside the Try and reaches the caller wrapped by the
        ' Catch below.
        Try
            ' The pattern accepts only column names separated by commas, each optionally followed
            ' by ASC or DESC. So "[BRANCH_ID] DESC, RECNUM" passes, while quotes, semicolons,
            ' dashes, parentheses and other words are refused. Nothing skips the check and an
            ' empty string passes it; both leave out the ORDER BY, so the rows are unsorted.
            Dim strSQL As String

            ' Allow only column names, brackets, commas and sort keywords in the ORDER BY clause
            If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)

            ' Build SELECT
            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], " & _
                    "[SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], " & _
                    "[ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], " & _
                    "[BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], " & _
                    "[GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], " & _
                    "[TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], " & _
                    "[FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                    "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], " & _
                    "[SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], " & _
                    "[IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], " & _
                    "[BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], " & _
                    "[PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                    "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], " & _
                    "[PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS] " & _
                    If(String.IsNullOrWhiteSpace(strOrderBy), "", "ORDER BY " & strOrderBy)

            ' For strOrderBy "RECNUM DESC" the SQL ends "FROM [IDSYS] ORDER BY RECNUM DESC"; with
            ' no order it ends "FROM [IDSYS] " with a trailing space. A column name that passes
            ' the pattern but does not exist fails only here, on the server.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daTable As New SqlClient.SqlDataAdapter(cmSelect)
                    ' Fill Typed DataTable
                    GetDataTableSort = New clsDtIDSYS
                    daTable.Fill(GetDataTableSort)
                End Using
            End Using
        Catch eX As Threading.ThreadAbortException
            Throw
        Catch eX As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & eX.Message, eX)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row whose columns equal all supplied parameter values, as a new clsDtIDSYS
    ''' within stTransaction. No parameters means the whole table, and no match gives an empty table
    ''' rather than Nothing; strings are compared with '=', never LIKE.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtIDSYS
        Try
            Dim strSQL As String
            Dim astrWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter

            ' Build SELECT
            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], " & _
                    "[SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], " & _
                    "[ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], " & _
                    "[BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], " & _
                    "[GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], " & _
                    "[TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], " & _
                    "[FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], " & _
                    "[PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], " & _
                    "[SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], " & _
                    "[IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], " & _
                    "[BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], " & _
                    "[PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], " & _
                    "[SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], " & _
                    "[PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            ' Build WHERE
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                astrWhere.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            If astrWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(astrWhere.ToArray, " AND ")

            ' The placeholders in the WHERE text resolve against the caller's parameters attached
            ' to this command, so their names and the column names must line up one for one.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Add parameters
                cmSelect.Parameters.AddRange(aspParams)

                Using daTable As New SqlClient.SqlDataAdapter(cmSelect)
                    ' Fill Typed DataTable
                    GetDataTable = New clsDtIDSYS
                    ' Rows are added to a freshly created, empty table, so the result holds
                    ' exactly the rows that matched.
                    daTable.Fill(GetDataTable)
                End Using
            End Using
        Catch eX As Threading.ThreadAbortException
            Throw
        Catch eX As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & eX.Message, eX)
        End Try
    End Function

End Class
