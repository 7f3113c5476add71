' Reads rows from the IDSYS table with ADO.NET and returns them either as a typed clsDsIDSYS
' dataset or as the first typed clsDrIDSYS row. Every method selects the same explicit column list
' and, when SqlParameter objects are passed, builds a WHERE clause by taking each parameter's name
' without the '@' as the column name and joining the conditions with AND. The "Like" variants
' compare string-valued parameters with LIKE and all other values with equality. The dataset
' methods open and dispose their own connection from g_strConnectionString, while the GetDataRow
' methods run on a connection the caller supplies and owns. Any failure except a thread abort is
' rethrown as an ApplicationException that wraps the original exception.
Imports System.Data.SqlClient
Imports Utility
Imports System.Threading
Imports Infragistics.Documents.Excel

Partial Friend NotInheritable Class clsDbIDSYS

#Region "$$$ SELECT methods $$$"

    ''' <summary>
    ''' Returns a typed dataset. A typed dataset found in the root of this 
    ''' project called clsDsIDSYS.xsd contains the table definition.  
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal ParamArray aspParams() As SqlParameter) As clsDsIDSYS

        ' Builds a filtered, ordered SELECT, runs it on a fresh connection and returns every
        ' matching row in the IDSYS table of a new typed dataset.
        Try

            Dim dsIDSYS As clsDsIDSYS = Nothing

            Dim strSQL As String
            Dim aList As List(Of String)
            Dim asp As SqlParameter

            aList = New List(Of String)

            ' The same explicit column list is repeated in every method of this region, so adding,
            ' removing or renaming a column means changing each copy and the typed table
            ' definition together.
            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], " & _
                    "[ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], " & _
                    "[CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], " & _
                    "[TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], " & _
                    "[BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], " & _
                    "[FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], " & _
                    "[WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], " & _
                    "[PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            ' Each parameter name becomes both the column name and the placeholder, so a caller
            ' must name parameters after real IDSYS columns; an unknown name fails at the server
            ' and surfaces as the wrapped ApplicationException below.
            For Each asp In aspParams
                ' Validate that the names all start with "@"
                If Not asp.ParameterName.StartsWith("@") Then
                    ' This throw happens inside the Try, so the generic handler catches it and the
                    ' caller receives it re-wrapped with the "Error retrieving data" prefix, not
                    ' as a bare exception.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                End If
                ' Use LIKE for string parameters (explicit text comparision), use equality for all other types.
                If TypeOf asp.Value Is String Then
                    ' Trim removes '@' from both ends of the name, so "@PRODUCT_ID" with the
                    ' string value "AB%" yields "[PRODUCT_ID] LIKE @PRODUCT_ID", which matches
                    ' values starting with AB; a string without % or _ wildcards behaves much like
                    ' an exact match.
                    aList.Add("[" & asp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & asp.ParameterName)
                Else
                    ' An Integer value of 5 on "@RECNUM" yields "[RECNUM] = @RECNUM"; a DBNull
                    ' value also lands here, and under SQL Server's default ANSI_NULLS setting "=
                    ' NULL" matches no row.
                    aList.Add("[" & asp.ParameterName.Trim(New Char() {"@"c}) & "] = " & asp.ParameterName)
                End If
            Next
            ' With no parameters the list stays empty and no WHERE is added, so the whole table is
            ' returned; with several, every condition must hold because they are joined with AND.
            If aList.Count > 0 Then strSQL += " WHERE " & Join(aList.ToArray(), " AND ")

            ' strOrderBy is appended verbatim after ORDER BY, so it must be a valid, non-empty
            ' ordering expression such as "[RECNUM] DESC"; an empty string leaves "ORDER BY "
            ' dangling and the query fails.
            strSQL += " ORDER BY " & strOrderBy

            ' The connection is created here and disposed by the Using block, so the caller never
            ' sees or shares it.
            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The caller's SqlParameter objects are attached as they are; their names must
                    ' match the placeholders written into the WHERE clause above.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsIDSYS = New clsDsIDSYS
                        ' Naming the source table "IDSYS" maps the result into the typed dataset's
                        ' IDSYS table instead of a default table named "Table".
                        sdaAdapter.Fill(dsIDSYS, "IDSYS")
                    End Using
                End Using

                scConnection.Close()
            End Using

            ' On success the dataset is never Nothing; a query with no matches returns it with an
            ' empty IDSYS table.
            Return dsIDSYS

        Catch exThread As ThreadAbortException
            ' A thread abort is rethrown unchanged so the catch-all below does not wrap it in an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException and its message appended, so the
            ' underlying SQL error text stays visible to the caller.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetRecord() As clsDsIDSYS

        ' Returns every row of IDSYS with no filter and no ORDER BY, so row order is whatever the
        ' server produces.
        Try
            Dim dsIDSYS As clsDsIDSYS = Nothing

            Dim strSQL As String = _
                    "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], " & _
                    "[ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], " & _
                    "[CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], " & _
                    "[TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], " & _
                    "[BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], " & _
                    "[FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], " & _
                    "[WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], " & _
                    "[PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsIDSYS = New clsDsIDSYS
                        ' Same table-name mapping as the other dataset methods, so callers read
                        ' the rows from the typed IDSYS table.
                        sdaAdapter.Fill(dsIDSYS, "IDSYS")
                    End Using
                End Using

                scConnection.Close()
            End Using

            ' Nothing is returned only if an exception is thrown, and in that case control goes to
            ' the handlers below instead of reaching this line.
            Return dsIDSYS

        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try

    End Function


    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsIDSYS

        ' Unlike the Like variants, this overload uses equality for every parameter, including
        ' strings, so a value such as "AB%" is compared literally and wildcards have no effect.
        Try
            Dim dsIDSYS As clsDsIDSYS = Nothing

            Dim strSQL As String
            Dim aList As List(Of String)
            Dim asp As SqlParameter

            aList = New List(Of String)

            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], " & _
                    "[ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], " & _
                    "[CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], " & _
                    "[TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], " & _
                    "[BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], " & _
                    "[FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], " & _
                    "[WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], " & _
                    "[PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            For Each asp In aspParams
                ' Validate that the names all start with "@"
                If Not asp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                End If
                ' For "@BRANCH_ID" the condition is "[BRANCH_ID] = @BRANCH_ID"; two parameters
                ' give "[BRANCH_ID] = @BRANCH_ID AND [COMPANY_ID] = @COMPANY_ID".
                aList.Add("[" & asp.ParameterName.Trim(New Char() {"@"c}) & "] = " & asp.ParameterName)
            Next
            ' An empty parameter array adds no WHERE, so this overload then returns the same rows
            ' as the parameterless GetRecord.
            If aList.Count > 0 Then strSQL += " WHERE " & Join(aList.ToArray(), " AND ")


            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The parameters must be added after the SQL text is built, because the
                    ' command only resolves placeholders whose names appear in that text.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsIDSYS = New clsDsIDSYS
                        sdaAdapter.Fill(dsIDSYS, "IDSYS")
                    End Using
                End Using

                scConnection.Close()
            End Using

            ' No ORDER BY is appended here, so callers that need a stable row order must sort the
            ' returned table themselves.
            Return dsIDSYS

        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns a typed dataset. A typed dataset found in the root of this 
    ''' project called clsDsIDSYS.xsd contains the table definition.  
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsIDSYS

        ' Builds the same LIKE-or-equality filter as GetDataSetLikeSort but appends no ORDER BY,
        ' so matching rows come back in server order.
        Try

            Dim dsIDSYS As clsDsIDSYS = Nothing

            Dim strSQL As String
            Dim aList As List(Of String)
            Dim asp As SqlParameter

            aList = New List(Of String)

            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], " & _
                    "[ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], " & _
                    "[CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], " & _
                    "[TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], " & _
                    "[BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], " & _
                    "[FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], " & _
                    "[WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], " & _
                    "[PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            For Each asp In aspParams
                ' Validate that the names all start with "@"
                If Not asp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                End If
                ' Use LIKE for string parameters (explicit text comparision), use equality for all other types.
                If TypeOf asp.Value Is String Then
                    ' String values use LIKE, so a value of "%X" on "@TILL_ID" matches any TILL_ID
                    ' ending in X, while a plain string without wildcards matches much like
                    ' equality.
                    aList.Add("[" & asp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & asp.ParameterName)
                Else
                    aList.Add("[" & asp.ParameterName.Trim(New Char() {"@"c}) & "] = " & asp.ParameterName)
                End If
            Next
            ' Multiple parameters narrow the result because they are combined with AND, never OR.
            If aList.Count > 0 Then strSQL += " WHERE " & Join(aList.ToArray(), " AND ")

            Using scConnection As New SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        dsIDSYS = New clsDsIDSYS
                        ' The dataset is created just before Fill, so a failure while opening the
                        ' connection or building the command leaves nothing half-filled to return.
                        sdaAdapter.Fill(dsIDSYS, "IDSYS")
                    End Using
                End Using

                scConnection.Close()
            End Using

            Return dsIDSYS

        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the first IDSYS row read over the caller's connection, or Nothing when the table is
    ''' empty; the caller keeps ownership of the connection, which is not disposed here.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbIDSYS.clsDrIDSYS

        Dim drIDSYS As clsDrIDSYS = Nothing

        Try

            Dim strSQL As String = _
                    "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], " & _
                    "[ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], " & _
                    "[CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], " & _
                    "[TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], " & _
                    "[BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], " & _
                    "[FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], " & _
                    "[WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], " & _
                    "[PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"


            ' make the command
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' and the adapter
                Using sdaAdapt As New SqlDataAdapter(scCommand)

                    ' Fill a typed dataTABLE
                    Using dtIDSYS As New clsDbIDSYS.clsDtIDSYS()
                        ' SqlDataAdapter.Fill opens the connection if it is closed and closes it
                        ' again afterwards, so the caller may pass it open or closed; an already
                        ' open connection is left open.
                        sdaAdapt.Fill(dtIDSYS)

                        ' The query has no ORDER BY, so when several rows exist, which one comes
                        ' first depends on the server and is not guaranteed.
                        If dtIDSYS.Rows.Count > 0 Then
                            ' extract the DataRow from the dataTABLE
                            drIDSYS = DirectCast(dtIDSYS.Rows(0), clsDrIDSYS)
                        End If

                    End Using
                End Using
            End Using

        Catch exThread As ThreadAbortException
            ' A thread abort passes through untouched; every other failure is wrapped by the next
            ' handler.
            Throw
        Catch ex As Exception
            ' The message names GetDataRow and keeps the original exception as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try


        ' Nothing here means the query succeeded but returned no rows; errors never reach this
        ' line because they are rethrown.
        Return drIDSYS

    End Function

    ''' <summary>
    ''' Same as the parameterless GetDataRow, but filters with equality on each parameter before
    ''' taking the first matching row.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbIDSYS.clsDrIDSYS

        Dim drIDSYS As clsDrIDSYS = Nothing

        Try
            Dim strSQL As String
            Dim aList As List(Of String)
            Dim asp As SqlParameter

            aList = New List(Of String)

            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], " & _
                    "[ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], " & _
                    "[CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], " & _
                    "[TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], " & _
                    "[BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], " & _
                    "[FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], " & _
                    "[WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], " & _
                    "[PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            For Each asp In aspParams
                ' Validate that the names all start with "@"
                If Not asp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                End If
                ' Equality is used for every value here, including strings, so a lookup such as
                ' "@RECNUM" = 12 returns the row whose RECNUM is 12, if one exists.
                aList.Add("[" & asp.ParameterName.Trim(New Char() {"@"c}) & "] = " & asp.ParameterName)
            Next
            ' With no parameters this overload reads the unfiltered table and returns its first
            ' row, like the parameterless GetDataRow.
            If aList.Count > 0 Then strSQL += " WHERE " & Join(aList.ToArray(), " AND ")


            ' make the command
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add the parameter
                scCommand.Parameters.AddRange(aspParams)

                ' and the adapter
                Using sdaAdapt As New SqlDataAdapter(scCommand)

                    ' Fill a typed dataTABLE
                    Using dtIDSYS = New clsDtIDSYS()
                        ' Filling a standalone typed DataTable instead of a dataset lets the
                        ' result be cast directly to clsDrIDSYS below.
                        sdaAdapt.Fill(dtIDSYS)

                        ' When several rows match, only the first is returned and the rest are
                        ' discarded without any warning.
                        If dtIDSYS.Rows.Count > 0 Then
                            ' extract the DataRow from the dataTABLE
                            drIDSYS = DirectCast(dtIDSYS.Rows(0), clsDrIDSYS)
                        End If

                    End Using
                End Using
            End Using

        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try


        ' Returns Nothing when no row matches, so callers must test for Nothing before reading
        ' fields.
        Return drIDSYS

    End Function

    ''' <summary>
    ''' Combines the LIKE-for-strings filter of GetRecordLike with the first-row result and
    ''' caller-owned connection of GetDataRow.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbIDSYS.clsDrIDSYS

        Dim drIDSYS As clsDrIDSYS = Nothing

        Try
            Dim strSQL As String
            Dim aList As List(Of String)
            Dim asp As SqlParameter

            aList = New List(Of String)

            strSQL = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], " & _
                    "[ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], " & _
                    "[CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], " & _
                    "[TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], " & _
                    "[BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], " & _
                    "[BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], " & _
                    "[FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], " & _
                    "[VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], " & _
                    "[WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], " & _
                    "[PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], " & _
                    "[PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] " & _
                    "FROM [IDSYS]"

            For Each asp In aspParams
                ' Validate that the names all start with "@"
                If Not asp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & asp.ParameterName)
                End If
                ' Use LIKE for string parameters (explicit text comparision), use equality for all other types.
                If TypeOf asp.Value Is String Then
                    ' A string value containing % or _ can match many rows here, but only the
                    ' first one the server returns is kept below.
                    aList.Add("[" & asp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & asp.ParameterName)
                Else
                    aList.Add("[" & asp.ParameterName.Trim(New Char() {"@"c}) & "] = " & asp.ParameterName)
                End If
            Next
            ' All conditions are combined with AND, and with no parameters the first row of the
            ' whole table is returned.
            If aList.Count > 0 Then strSQL += " WHERE " & Join(aList.ToArray(), " AND ")


            ' make the command
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' add the parameter
                scCommand.Parameters.AddRange(aspParams)

                ' and the adapter
                Using sdaAdapt As New SqlDataAdapter(scCommand)

                    ' Fill a typed dataTABLE
                    Using dtIDSYS = New clsDtIDSYS()
                        ' Fill opens and closes the caller's connection itself if it was closed,
                        ' the same as in the other GetDataRow methods.
                        sdaAdapt.Fill(dtIDSYS)

                        If dtIDSYS.Rows.Count > 0 Then
                            ' extract the DataRow from the dataTABLE
                            drIDSYS = DirectCast(dtIDSYS.Rows(0), clsDrIDSYS)
                        End If

                    End Using
                End Using
            End Using

        Catch exThread As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataRow: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try


        ' Returns the first matching row, or Nothing when the filter matches nothing.
        Return drIDSYS

    End Function

#End Region

End Class
