Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbIDSYS

#Region "Public Methods"

#Region "GetDataTable Methods"

#Region "DataTable Select Like Method"

    ''' <summary>
    ''' Retrieves selected DB rows based on specifiec criteria into a new DataTable instance
    ''' </summary>
    ''' <param name="aspParams">Variable number of "ANDed" SqlParameter instances to filter the select. Each SqlParameter instance 
    ''' must specify a valid SQL compliant column name in its ParameterName (with the "@" prefix) as well as a value (if the column is 
    ''' string based, the value can include any special SQL filter characters such as "%" and "_". 
    ''' Note: SqlParameter(s) of string based columns are automatically used using the SQL LIKE operator.
    ''' <example><c></c><code>
    ''' ' Updates all occurences of the old salesrepid with the new salesrepid:
    ''' Dim dtIDSYS As clsDbIDSYS.clsDtIDSYS = _
    '''    clsDbIDSYS.GetDataTable( _
    '''       New SqlParameter("@salesrepid", "%" & R_char), _
    '''       New SqlParameter("@entrydate", dteMyDateTo), _
    '''       New SqlParameter("@descrip", "_")) 
    ''' </code> </c> </example> </param>
    ''' <returns>New DataTable instance with the selected data if any other wise returns data table with '0' rows.</returns>
    ''' <remarks>Generated.</remarks>
    Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlParameter) As clsDtIDSYS
        ' Every method in this class repeats the same column list; keep all copies identical so
        ' each method returns rows of the same shape. With no parameters no WHERE is added and
        ' every row in IDSYS comes back.
        Try
            Dim strSelect As String
            Dim aspParam As SqlParameter
            Dim aList As New List(Of String)
            ' Construct base select
            strSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID]" & _
                        ", [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID]" & _
                        ", [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID]" & _
                        ", [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID]" & _
                        ", [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID]" & _
                        ", [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID]" & _
                        ", [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID]" & _
                        ", [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID]" & _
                        ", [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID]" & _
                        ", [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID]" & _
                        ", [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID]" & _
                        ", [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID]" & _
                        ", [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID]" & _
                        ", [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID]" & _
                        ", [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID]" & _
                        ", [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID]" & _
                        ", [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID]" & _
                        ", [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID]" & _
                        ", [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID]" & _
                        ", [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID]" & _
                        ", [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID]" & _
                        ", [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID]" & _
                        ", [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID]" & _
                        ", [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID]" & _
                        ", [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Construct WHERE parts and parameters based on aspParms
            For Each aspParam In aspParams
                ' This check runs inside the Try, so its exception is caught below and wrapped
                ' again. The caller sees "Error retrieving data from table "IDSYS": Parameter name
                ' missing leading '@'...".
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Only a String value selects LIKE. Any other type, including DBNull.Value, falls
                ' through to "=", which under the default ANSI_NULLS setting matches no rows for a
                ' null.
                If TypeOf aspParam.Value Is String Then
                    ' Trim strips every "@" from both ends to get the column name, so
                    ' "@PRODUCT_ID" becomes "[PRODUCT_ID] LIKE @PRODUCT_ID". A "%" or "_" in the
                    ' value acts as a wildcard.
                    aList.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    aList.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            ' Add WHERE parts if there are any
            If aList.Count > 0 Then
                ' Conditions keep the argument order. For example, "@PRODUCT_ID" = "%5" and
                ' "@RECNUM" = 3 give " WHERE [PRODUCT_ID] LIKE @PRODUCT_ID AND [RECNUM] =
                ' @RECNUM".
                strSelect &= " WHERE " & Join(aList.ToArray(), " AND ")
            End If
            ' Retrieve data
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                ' Fill uses an already open connection as is, and the Using block still closes it
                ' if Fill throws.
                sqlConnection.Open()
                Using cmd As New SqlCommand(strSelect, sqlConnection)
                    ' The caller's own SqlParameter objects are attached here. A SqlParameter can
                    ' belong to only one parameter collection, so pass new instances on each call
                    ' rather than reusing ones from an earlier call.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        ' Fill matches result columns to clsDtIDSYS columns by name, so a column
                        ' renamed in the select no longer fills the typed column of the old name.
                        GetDataTableLike = New clsDtIDSYS
                        ' The table is created before Fill, so a filter that matches nothing
                        ' returns an empty table, not Nothing.
                        da.Fill(GetDataTableLike)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort is not turned into the ApplicationException
            ' below.
            Throw
        Catch e As System.Exception
            ' Every other failure is wrapped with the table named and the original kept as
            ' InnerException. The message prefix reads "GetDataTable" here and in
            ' GetDataTableLikeSort.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & e.Message, e)
        End Try
    End Function

#End Region

#Region "DataTable Select Like and Sort Method"

    ''' <summary>
    ''' Retrieves selected DB rows based on specifiec criteria into a new sorted DataTable instance
    ''' </summary>
    ''' <param name="strOrderBy">OrderBy clause without the "ORDER BY" identifiers. User can specify ascending or descending
    ''' orders here by.</param>
    ''' <param name="aspParams">Variable number of "ANDed" SqlParameter instances to filter the select. Each SqlParameter instance 
    ''' must specify a valid SQL compliant column name in its ParameterName (with the "@" prefix) as well as a value (if the column is 
    ''' string based, the value can include any special SQL filter characters such as "%" and "_".
    ''' Note: SqlParameter(s) of string based columns are automatically used using the SQL LIKE operator.
    ''' </param>
    ''' <returns>New DataTable instance with the selected data if any other wise returns data table with '0' rows.</returns>
    ''' <remarks>Generated.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtIDSYS
        ' Same filter rules as GetDataTableLike, with strOrderBy appended after the WHERE part
        ' exactly as passed, e.g. "RECNUM DESC".
        Try
            Dim strSelect As String
            Dim aspParam As SqlParameter
            Dim aList As New List(Of String)
            ' Construct base select
            strSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID]" & _
                        ", [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID]" & _
                        ", [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID]" & _
                        ", [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID]" & _
                        ", [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID]" & _
                        ", [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID]" & _
                        ", [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID]" & _
                        ", [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID]" & _
                        ", [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID]" & _
                        ", [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID]" & _
                        ", [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID]" & _
                        ", [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID]" & _
                        ", [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID]" & _
                        ", [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID]" & _
                        ", [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID]" & _
                        ", [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID]" & _
                        ", [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID]" & _
                        ", [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID]" & _
                        ", [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID]" & _
                        ", [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID]" & _
                        ", [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID]" & _
                        ", [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID]" & _
                        ", [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID]" & _
                        ", [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID]" & _
                        ", [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Construct WHERE parts and parameters based on aspParms
            For Each aspParam In aspParams
                ' Same "@" rule as GetDataTableLike; the failure is wrapped by the catch below.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' String values use LIKE with wildcards, and every other value type uses "=".
                If TypeOf aspParam.Value Is String Then
                    aList.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    aList.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            ' Add WHERE parts if there are any
            If aList.Count > 0 Then
                ' The WHERE part must come before the ORDER BY added next, as SQL requires. An
                ' empty or Nothing strOrderBy leaves " ORDER BY " with nothing after it. The
                ' server rejects that, and the error arrives wrapped.
                strSelect &= " WHERE " & Join(aList.ToArray(), " AND ")
            End If
            'Add the order by
            strSelect = strSelect & " ORDER BY " & strOrderBy
            ' Retrieve data
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using cmd As New SqlCommand(strSelect, sqlConnection)
                    ' Pass fresh SqlParameter instances; ones already attached to an earlier
                    ' command cannot be added here.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataTableLikeSort = New clsDtIDSYS
                        da.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As System.Exception
            ' Wrapped with the table named; the original error stays in InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataTable: Error retrieving data from table ""IDSYS"": " & e.Message, e)
        End Try
    End Function

#End Region

#End Region

#Region "GetDataSet Methods"

#Region "DataSet Select All Method"

    ''' <summary>
    ''' Retrieves all of the IDSYS rows into a new strongly typed DataSet instance of type clsDsIDSYS
    ''' </summary>
    ''' <returns>New clsDsIDSYS instance filled with all of the data.</returns>
    ''' <remarks>Generated.</remarks>
    Friend Shared Function GetDataSet() As clsDsIDSYS
        ' Returns every row of IDSYS with no filter. Since no ORDER BY is given, row order is
        ' whatever the server returns.
        Try
            Dim strSelect As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID]" & _
                                        ", [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID]" & _
                                        ", [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID]" & _
                                        ", [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID]" & _
                                        ", [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID]" & _
                                        ", [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID]" & _
                                        ", [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID]" & _
                                        ", [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID]" & _
                                        ", [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID]" & _
                                        ", [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID]" & _
                                        ", [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID]" & _
                                        ", [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID]" & _
                                        ", [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID]" & _
                                        ", [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID]" & _
                                        ", [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID]" & _
                                        ", [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID]" & _
                                        ", [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID]" & _
                                        ", [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID]" & _
                                        ", [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID]" & _
                                        ", [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID]" & _
                                        ", [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID]" & _
                                        ", [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID]" & _
                                        ", [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID]" & _
                                        ", [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID]" & _
                                        ", [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using cmd As New SqlCommand(strSelect, sqlConnection)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSet = New clsDsIDSYS
                        ' "IDSYS" names the table inside clsDsIDSYS that receives the rows. Fill
                        ' looks the table up by this name, so a different name would put the rows
                        ' in a new untyped table instead.
                        da.Fill(GetDataSet, "IDSYS")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort is not wrapped.
            Throw
        Catch e As System.Exception
            ' The original error is kept as InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & e.Message, e)
        End Try
    End Function

#End Region

#Region "DataSet Sort Order Method"

    ''' <summary>
    ''' Retrieves all data sorted as specified into a new strongly typed DataSet instance of type clsDsIDSYS
    ''' </summary>
    ''' <param name="strOrderBy">OrderBy clause without the "ORDER BY" identifiers. User can specify ascending or descending
    ''' orders here by.</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsIDSYS
        Try
            ' strOrderBy goes into the SQL exactly as passed. An empty or Nothing value leaves a
            ' bare " ORDER BY ", which the server rejects; that error is wrapped below.
            Dim strSelect As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID]" & _
              ", [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID]" & _
              ", [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID]" & _
              ", [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID]" & _
              ", [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID]" & _
              ", [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID]" & _
              ", [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID]" & _
              ", [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID]" & _
              ", [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID]" & _
              ", [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID]" & _
              ", [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID]" & _
              ", [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID]" & _
              ", [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID]" & _
              ", [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID]" & _
              ", [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID]" & _
              ", [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID]" & _
              ", [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID]" & _
              ", [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID]" & _
              ", [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID]" & _
              ", [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID]" & _
              ", [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID]" & _
              ", [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID]" & _
              ", [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID]" & _
              ", [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID]" & _
              ", [PRODCAT_ID], [VML_ID] " & _
              "FROM [IDSYS] ORDER BY " & strOrderBy
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using cmd As New SqlCommand(strSelect, sqlConnection)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetSort = New clsDsIDSYS
                        ' Must match the table name in clsDsIDSYS, as in GetDataSet.
                        da.Fill(GetDataSetSort, "IDSYS")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort is not wrapped.
            Throw
        Catch e As System.Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & e.Message, e)
        End Try
    End Function

#End Region

#Region "DataSet Select Equals Method"

    ''' <summary>
    ''' Retrieves selected DB rows based on equality conditions into a new strongly typed DataSet instance of type clsDsIDSYS
    ''' </summary>
    ''' <param name="aspParams">Variable number of SqlParameter instances to filter the select. Each SqlParameter instance 
    ''' must specify a valid SQL compliant column name in its ParameterName (with the "@" prefix) as well as a value. 
    ''' The SQL will check for equality for all of the table columns specified; any and all table columns not specified will
    ''' be ignored. Multiple column conditions are joined by logical ANDs.
    ''' <example><c></c><code>
    ''' ' Updates all occurences of the old salesrepid with the new salesrepid:
    ''' Dim dsIDSYS As clsDsIDSYS = _
    '''    clsDbIDSYS.GetDataSet( _
    '''       New SqlParameter("@salesrepid", strSRID), _
    '''       New SqlParameter("@entrydate", dteMyDateTo))
    ''' </code> </c> </example> </param>
    ''' <returns>New clsDsIDSYS instance filled with the selected data if any other wise returns data set with '0' tables.</returns>
    ''' <remarks>Generated.</remarks>
    Friend Shared Function GetDataSet(ParamArray aspParams() As SqlParameter) As clsDsIDSYS
        ' Every condition here uses "=", even for String values, so "%" and "_" are matched
        ' literally, unlike GetDataSetLike. A call with no arguments binds to the parameterless
        ' GetDataSet overload, not this one.
        Try
            Dim strSelect As String
            Dim aspParam As SqlParameter
            Dim aList As New List(Of String)
            ' Construct base select
            strSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID]" & _
                        ", [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID]" & _
                        ", [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID]" & _
                        ", [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID]" & _
                        ", [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID]" & _
                        ", [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID]" & _
                        ", [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID]" & _
                        ", [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID]" & _
                        ", [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID]" & _
                        ", [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID]" & _
                        ", [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID]" & _
                        ", [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID]" & _
                        ", [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID]" & _
                        ", [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID]" & _
                        ", [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID]" & _
                        ", [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID]" & _
                        ", [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID]" & _
                        ", [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID]" & _
                        ", [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID]" & _
                        ", [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID]" & _
                        ", [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID]" & _
                        ", [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID]" & _
                        ", [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID]" & _
                        ", [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID]" & _
                        ", [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Construct WHERE parts and parameters based on aspParms
            For Each aspParam In aspParams
                ' Same "@" rule; the failure is wrapped by the catch below.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' For example, "@RECNUM" gives "[RECNUM] = @RECNUM"; Trim removes every leading
                ' and trailing "@".
                aList.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
            Next
            ' Add WHERE parts if there are any
            If aList.Count > 0 Then
                ' With no parameters the select is left without a WHERE and returns every row.
                strSelect &= " WHERE " & Join(aList.ToArray(), " AND ")
            End If
            ' Retrieve data
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using cmd As New SqlCommand(strSelect, sqlConnection)
                    ' Pass fresh SqlParameter instances on each call; a parameter can sit in only
                    ' one collection.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSet = New clsDsIDSYS
                        ' Rows go into the existing "IDSYS" table of the typed set, so the table
                        ' name must stay in step with clsDsIDSYS.
                        da.Fill(GetDataSet, "IDSYS")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As System.Exception
            ' Wrapped with the table named; the original error stays in InnerException.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & e.Message, e)
        End Try
    End Function

#End Region

#Region "DataSet Select Equals and Sort Method"

    ''' <summary>
    ''' Retrieves selected DB rows based on equality conditions into a new strongly typed DataSet instance of type clsDsIDSYS
    ''' </summary>
    ''' <param name="strOrderBy">OrderBy clause without the "ORDER BY" identifiers. User can specify ascending or descending
    ''' orders here by.</param>
    ''' <param name="aspParams">Variable number of SqlParameter instances to filter the select. Each SqlParameter instance 
    ''' must specify a valid SQL compliant column name in its ParameterName (with the "@" prefix) as well as a value. 
    ''' The SQL will check for equality for all of the table columns specified; any and all table columns not specified will
    ''' be ignored. Multiple column conditions are joined by logical ANDs.
    ''' <example><c></c><code>
    ''' ' Updates all occurences of the old salesrepid with the new salesrepid:
    ''' Dim dsIDSYS As clsDsIDSYS = _
    '''    clsDbIDSYS.GetDataSet( 
    ''' "FIELDNAME"
    '''    New SqlParameter("@salesrepid", strSRID), 
    '''    New SqlParameter("@entrydate", dteMyDateTo))
    ''' </code> </c> </example> </param>
    ''' <returns>New clsDsIDSYS instance filled with the selected data if any other wise returns data set with '0' tables.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsIDSYS
        ' Equality-only filter as in GetDataSet(ParamArray), plus ordering. A call with only
        ' strOrderBy binds to the one-argument GetDataSetSort overload instead of this one.
        Try
            Dim strSelect As String
            Dim aspParam As SqlParameter
            Dim aList As New List(Of String)
            ' Construct base select
            strSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID]" & _
                        ", [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID]" & _
                        ", [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID]" & _
                        ", [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID]" & _
                        ", [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID]" & _
                        ", [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID]" & _
                        ", [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID]" & _
                        ", [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID]" & _
                        ", [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID]" & _
                        ", [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID]" & _
                        ", [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID]" & _
                        ", [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID]" & _
                        ", [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID]" & _
                        ", [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID]" & _
                        ", [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID]" & _
                        ", [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID]" & _
                        ", [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID]" & _
                        ", [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID]" & _
                        ", [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID]" & _
                        ", [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID]" & _
                        ", [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID]" & _
                        ", [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID]" & _
                        ", [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID]" & _
                        ", [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID]" & _
                        ", [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Construct WHERE parts and parameters based on aspParms
            For Each aspParam In aspParams
                ' Same "@" rule; the failure is wrapped by the catch below.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Strings are compared with "=" here, so wildcard characters in values are
                ' literal.
                aList.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
            Next
            ' Add WHERE parts if there are any
            If aList.Count > 0 Then
                strSelect &= " WHERE " & Join(aList.ToArray(), " AND ")
            End If
            ' Must follow the WHERE part. strOrderBy is inserted exactly as passed, so an empty
            ' value makes the server reject the statement.
            strSelect = strSelect & " ORDER BY " & strOrderBy
            ' Retrieve data
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using cmd As New SqlCommand(strSelect, sqlConnection)
                    ' Pass fresh SqlParameter instances; ones used in an earlier call are still
                    ' attached to that command's collection.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetSort = New clsDsIDSYS
                        ' Same table name rule as the other data set methods.
                        da.Fill(GetDataSetSort, "IDSYS")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As System.Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & e.Message, e)
        End Try
    End Function

#End Region

#Region "DataSet Select Like Method"

    ''' <summary>
    ''' Retrieves selected DB rows based on specifiec criteria into a new strongly typed DataSet instance of type clsDsIDSYS
    ''' </summary>
    ''' <param name="aspParams">Variable number of "ANDed" SqlParameter instances to filter the select. Each SqlParameter instance 
    ''' must specify a valid SQL compliant column name in its ParameterName (with the "@" prefix) as well as a value (if the column is 
    ''' string based, the value can include any special SQL filter characters such as "%" and "_". 
    ''' Note: SqlParameter(s) of string based columns are automatically used using the SQL LIKE operator.
    ''' <example><c></c><code>
    ''' ' Updates all occurences of the old salesrepid with the new salesrepid:
    ''' Dim dsIDSYS As clsDsIDSYS = _
    '''    clsDbIDSYS.GetDataSet( _
    '''       New SqlParameter("@salesrepid", "%" & R_char), _
    '''       New SqlParameter("@entrydate", dteMyDateTo), _
    '''       New SqlParameter("@descrip", "_"))
    ''' </code> </c> </example> </param>
    ''' <returns>New clsDsIDSYS instance filled with the selected data if any other wise returns data set with '0' tables.</returns>
    ''' <remarks>Generated.</remarks>
    Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlParameter) As clsDsIDSYS
        ' Same filter rules as GetDataTableLike, but rows are returned in the "IDSYS" table of a
        ' clsDsIDSYS.
        Try
            Dim strSelect As String
            Dim aspParam As SqlParameter
            Dim aList As New List(Of String)
            ' Construct base select
            strSelect = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID]" & _
                        ", [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID]" & _
                        ", [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID]" & _
                        ", [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID]" & _
                        ", [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID]" & _
                        ", [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID]" & _
                        ", [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID]" & _
                        ", [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID]" & _
                        ", [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID]" & _
                        ", [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID]" & _
                        ", [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID]" & _
                        ", [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID]" & _
                        ", [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID]" & _
                        ", [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID]" & _
                        ", [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID]" & _
                        ", [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID]" & _
                        ", [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID]" & _
                        ", [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID]" & _
                        ", [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID]" & _
                        ", [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID]" & _
                        ", [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID]" & _
                        ", [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID]" & _
                        ", [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID]" & _
                        ", [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID]" & _
                        ", [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Construct WHERE parts and parameters based on aspParms
            For Each aspParam In aspParams
                ' Same "@" rule; the failure is wrapped by the catch below.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
                End If
                ' Only String values switch to LIKE; numbers, dates and DBNull.Value use "=".
                If TypeOf aspParam.Value Is String Then
                    aList.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & aspParam.ParameterName)
                Else
                    aList.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & aspParam.ParameterName)
                End If
            Next
            ' Add WHERE parts if there are any
            If aList.Count > 0 Then
                ' For example, "@PRODUCT_ID" = "_" with no other parameters gives " WHERE
                ' [PRODUCT_ID] LIKE @PRODUCT_ID", which matches any single-character value.
                strSelect &= " WHERE " & Join(aList.ToArray(), " AND ")
            End If
            ' Retrieve data
            Using sqlConnection As New SqlConnection(g_strConnectionString)
                sqlConnection.Open()
                Using cmd As New SqlCommand(strSelect, sqlConnection)
                    ' Pass fresh SqlParameter instances on each call.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetLike = New clsDsIDSYS
                        ' The table name must match the one in clsDsIDSYS so the rows land in the
                        ' typed table.
                        da.Fill(GetDataSetLike, "IDSYS")
                    End Using
                End Using
                sqlConnection.Close()
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch e As System.Exception
            ' Wrapped with the table named; the message prefix reads "GetDataSet" for every data
            ' set method.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & e.Message, e)
        End Try
    End Function

#End Region

#End Region

#End Region

End Class
