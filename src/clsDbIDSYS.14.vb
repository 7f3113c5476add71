Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbIDSYS

	'''<summary>
	'''Get a strongly-typed DataSet from the IDSYS table.  This method uses a LIKE statement
	'''in the WHERE clause.
	'''</summary>
	'''<param name="scConnection">SqlConnection: An open sql connection to execute the sql
	'''command on.</param>
	'''<param name="stTransaction">SqlTransaction: The SqlTransaction to execute the sql
	'''command under.  Can be Nothing (VB.NET) or null (C#) if the call is not part of a
	'''transaction.</param>
	'''<param name="aspParams">Any number of SqlParameters to be used in the WHERE
	'''clause of the SQL statement.  If any of the parameters contains a string value
	'''they will be used in a LIKE expression, otherwise =.</param>
	'''<returns>clsDsIDSYS: Strongly-typed DataSet containing the requested
	'''data.</returns>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection _
			, ByVal stTransaction As SqlClient.SqlTransaction _
			, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
			) As clsDsIDSYS

		Try
			'==========================================================================================
			'build the SELECT sql statement
			'==========================================================================================
			Dim alsWhere As New List(Of String)
			Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

			'add where clauses 
			Dim spParameter As SqlParameter
			' With no parameters, no WHERE is added and every row of IDSYS is returned. Several
			' parameters are joined with AND, so a row must meet all of them.
			For Each spParameter In aspParams
				' The parameter name is also the column name: "@PRODUCT_ID" produces "[PRODUCT_ID]
				' LIKE @PRODUCT_ID" or "[PRODUCT_ID] = @PRODUCT_ID". Without the leading '@' SQL
				' Server would not bind it, so it is rejected before any SQL runs.
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				End If

				' The choice depends on the runtime type of Value. A String gets LIKE, so the
				' caller supplies any % or _ wildcards; a value with none matches like equality.
				' Every other type, including DBNull, gets =, and "= NULL" matches no rows.
				If TypeOf spParameter.Value Is String Then
					' Trim removes '@' from both ends of the name, not only the front.
					alsWhere.Add("[" & spParameter.ParameterName.Trim("@") & "] LIKE " & spParameter.ParameterName)
				Else
					alsWhere.Add("[" & spParameter.ParameterName.Trim("@") & "] = " & spParameter.ParameterName)
				End If
			Next

			'add the WHERE clause
			If alsWhere.Count > 0 Then strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")

			'==========================================================================================
			'Create and fill the DataSet
			'==========================================================================================
			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				' The SQL text above refers to these parameters by name, so they must be attached
				' to the same command it runs on.
				scmdSelect.Parameters.AddRange(aspParams)

				Using sdaIDSYS As New SqlClient.SqlDataAdapter(scmdSelect)
					GetDataSetLike = New clsDsIDSYS
					' The table name "IDSYS" routes the rows into the IDSYS table of the typed
					' DataSet. A different name would add a new untyped table instead.
					sdaIDSYS.Fill(GetDataSetLike, "IDSYS")
				End Using
			End Using


		Catch ex As System.Threading.ThreadAbortException
			' Passed on unchanged, not wrapped in ApplicationException like other errors.
			Throw

		Catch ex As Exception
			' The original exception is kept as InnerException so the SqlException details survive
			' the wrapping.
			Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
		End Try
	End Function

	'''<summary>
	'''Get a strongly-typed DataSet from the IDSYS table.  This method uses a LIKE statement
	'''in the WHERE clause.
	'''</summary>
	'''<param name="strOrderBy">String: The OrderBy clause.  Do not include the words "ORDER
	'''BY".  Pass String.Empty for none.</param>
	'''<param name="scConnection">SqlClient.SqlConnection: An open sql connection to
	'''execute the sql command on.</param>
	'''<param name="stTransaction">SqlClient.SqlTransaction: The SqlClient.SqlTransaction
	'''to execute the sql command under.  Can be Nothing.</param>
	'''<param name="aspParams">Any number of SqlClient.SqlParameters to be used in the
	'''WHERE clause of the SQL statement.  If any of the parameters contains a string
	'''value they will be used in a LIKE expression, otherwise =.</param>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String _
			, ByVal scConnection As SqlClient.SqlConnection _
			, ByVal stTransaction As SqlClient.SqlTransaction _
			, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
			) As clsDsIDSYS

		Try
			'==========================================================================================
			'build the SELECT sql statement
			'==========================================================================================
			Dim alsWhere As New List(Of String)
			' Same column list as GetDataSetLike. A column added to IDSYS must be added to every
			' copy of this list and to clsDsIDSYS.
			Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

			'add where clauses 
			Dim spParameter As SqlParameter
			For Each spParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				End If

				' Same LIKE-for-strings rule as GetDataSetLike.
				If TypeOf spParameter.Value Is String Then
					alsWhere.Add("[" & spParameter.ParameterName.Trim("@") & "] LIKE " & spParameter.ParameterName)
				Else
					alsWhere.Add("[" & spParameter.ParameterName.Trim("@") & "] = " & spParameter.ParameterName)
				End If
			Next

			'add the WHERE clause
			If alsWhere.Count > 0 Then strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")

			'==========================================================================================
			'add the ORDER BY clause
			'==========================================================================================
			If Not String.IsNullOrEmpty(strOrderBy) Then strSQL &= " ORDER BY " & strOrderBy

			'==========================================================================================
			'Create and fill the DataSet
			'==========================================================================================
			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmdSelect.Parameters.AddRange(aspParams)

				Using sdaIDSYS As New SqlClient.SqlDataAdapter(scmdSelect)
					GetDataSetLikeSort = New clsDsIDSYS
					sdaIDSYS.Fill(GetDataSetLikeSort, "IDSYS")
				End Using
			End Using


		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
		End Try
	End Function


    '''<summary>
    '''Gets a DataSet populated with the only record in the IDSYS
    '''table
    '''</summary>
    '''<param name="scConnection">An open SqlClient.SqlConnection object.  The
    '''SqlClient.SqlCommand object will be attached to this connection.</param>
    '''<param name="stTransaction">A SqlClient.SqlTransaction object representing
    '''the transaction to assign to the SqlClient.SqlCommand object, or Nothing.</param>
    '''<returns>A clsDsIDSYS object populated with the data extracted
    '''from the IDSYS table</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection _
            , ByVal stTransaction As SqlClient.SqlTransaction _
            ) As clsDsIDSYS

        ' No WHERE clause is added, so every row in IDSYS is returned. Nothing here limits the
        ' result to one row.
        Try
            '==========================================================================================
            'build the SELECT sql statement
            '==========================================================================================
            Dim strSQL As String _
                    = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

            '==========================================================================================
            'Create and fill the DataSet
            '==========================================================================================
            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using sdaIDSYS As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetRecord = New clsDsIDSYS
                    ' If IDSYS is empty, the DataSet is still returned, with an empty IDSYS table.
                    sdaIDSYS.Fill(GetRecord, "IDSYS")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
        End Try
    End Function

	'''<summary>
	'''Gets a DataSet populated with the only record in the IDSYS
	'''table WHERE the criteria provided are met.
	'''</summary>
	'''<param name="scConnection">An open SqlClient.SqlConnection object.  The
	'''SqlClient.SqlCommand object will be attached to this connection.</param>
	'''<param name="stTransaction">A SqlClient.SqlTransaction object representing
	'''the transaction to assign to the SqlClient.SqlCommand object, or Nothing.</param>
	'''<param name="aspParams">Any number of SqlClient.SqlParameters to be used in
	'''the WHERE clause.</param>
	'''<returns>A clsDsIDSYS object populated with the data
	'''extracted from the IDSYS table</returns>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection _
			, ByVal stTransaction As SqlClient.SqlTransaction _
			, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
			) As clsDsIDSYS

		Try
			'==========================================================================================
			'build the SELECT sql statement
			'==========================================================================================
			Dim alsWhere As New List(Of String)
			Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

			Dim spParameter As SqlParameter
			For Each spParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				End If
				' Unlike GetRecordLike, every parameter is compared with =, including strings, so
				' wildcards in a string value are matched literally.
				alsWhere.Add("[" & spParameter.ParameterName.Trim("@") & "] = " & spParameter.ParameterName)
			Next
			If alsWhere.Count > 0 Then strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")

			'==========================================================================================
			'Create and fill the DataSet
			'==========================================================================================
			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmdSelect.Parameters.AddRange(aspParams)

				Using sdaIDSYS As New SqlClient.SqlDataAdapter(scmdSelect)
					GetRecord = New clsDsIDSYS
					sdaIDSYS.Fill(GetRecord, "IDSYS")
				End Using
			End Using


		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
		End Try
	End Function

	'''<summary>
	'''Gets a DataSet populated with the only record in the IDSYS
	'''table WHERE the criteria provided are met.
	'''</summary>
	'''<param name="scConnection">An open SqlClient.SqlConnection object.  The
	'''SqlClient.SqlCommand object will be attached to this connection.</param>
	'''<param name="stTransaction">A SqlClient.SqlTransaction object representing
	'''the transaction to assign to the SqlClient.SqlCommand object, or Nothing.</param>
	'''<param name="aspParams">Any number of SqlClient.SqlParameters to be used in
	'''the WHERE clause.</param>
	'''<returns>A clsDsIDSYS object populated with the data
	'''extracted from the IDSYS table</returns>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection _
			, ByVal stTransaction As SqlClient.SqlTransaction _
			, ByVal ParamArray aspParams() As SqlClient.SqlParameter _
			) As clsDsIDSYS

		Try
			'==========================================================================================
			'build the SELECT sql statement
			'==========================================================================================
			Dim alsWhere As New List(Of String)
			Dim strSQL As String = "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"

			Dim spParameter As SqlParameter
			For Each spParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				End If

				' Same LIKE-for-strings rule as GetDataSetLike. This is the only difference from
				' the filtering GetRecord overload.
				If TypeOf spParameter.Value Is String Then
					alsWhere.Add("[" & spParameter.ParameterName.Trim("@") & "] LIKE " & spParameter.ParameterName)
				Else
					alsWhere.Add("[" & spParameter.ParameterName.Trim("@") & "] = " & spParameter.ParameterName)
				End If
			Next
			If alsWhere.Count > 0 Then strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")

			'==========================================================================================
			'Create and fill the DataSet
			'==========================================================================================
			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmdSelect.Parameters.AddRange(aspParams)

				Using sdaIDSYS As New SqlClient.SqlDataAdapter(scmdSelect)
					GetRecordLike = New clsDsIDSYS
					sdaIDSYS.Fill(GetRecordLike, "IDSYS")
				End Using
			End Using


		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from table ""IDSYS"": " & ex.Message, ex)
		End Try
	End Function

	'''<summary>
	'''Delete all records from table.
	'''</summary>
	Friend Shared Sub Delete()

		Try
			'==========================================================================================
			'build the DELETE sql statement
			'==========================================================================================
			Dim strSql As String = "DELETE FROM [IDSYS]"

			'==========================================================================================
			'Open the connection
			'==========================================================================================
			Using scConn As New SqlConnection(g_strConnectionString)
				' Opens its own connection from g_strConnectionString, so this delete runs outside
				' any transaction the caller holds and cannot be rolled back with it.
				scConn.Open()

				'==========================================================================================
				'create the command and execute
				'==========================================================================================
				Using scmdDelete As New SqlCommand(strSql, scConn)
					' Removes every row, including the counter row. Until a row is inserted again,
					' GetIDByFieldName reads no counter and starts from 1 without saving it.
					scmdDelete.ExecuteNonQuery()
				End Using

				'==========================================================================================
				'done with connection
				'==========================================================================================
				scConn.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbIDSYS.Delete: Error deleting data from table ""IDSYS"": " & ex.Message, ex)
		End Try
	End Sub

	'''<summary>
	'''Delete all records from table.  Does not use a transaction.
	'''</summary>
	'''<param name="scConnection">An open SqlClient.SqlConnection object.  The SqlClient.SqlCommand
	'''object will be attached to this connection.</param>
	Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection)

		Try
			'==========================================================================================
			'build the DELETE sql statement
			'==========================================================================================
			Dim strSql As String = "DELETE FROM [IDSYS]"

			'==========================================================================================
			'create the command and execute
			'==========================================================================================
			Using scmdDelete As New SqlClient.SqlCommand(strSql, scConnection)
				' The command has no transaction. If scConnection has a pending local transaction,
				' SqlClient throws InvalidOperationException; use the overload that takes
				' stTransaction instead.
				scmdDelete.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbIDSYS.Delete: Error deleting data from table ""IDSYS"": " & ex.Message, ex)
		End Try
	End Sub

	'''<summary>
	'''Delete all records from table.
	'''</summary>
	'''<param name="scConnection">An open SqlClient.SqlConnection object.  The SqlClient.SqlCommand
	'''object will be attached to this connection.</param>
	'''<param name="stTransaction">A SqlClient.SqlTransaction object representing the transaction
	'''to assign to the SqlClient.SqlCommand object, or Nothing.</param>
	Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection _
			, ByVal stTransaction As SqlClient.SqlTransaction _
			)

		Try
			'==========================================================================================
			'build the DELETE sql statement
			'==========================================================================================
			Dim strSQL As String = "DELETE FROM [IDSYS]"

			'==========================================================================================
			'create the command and execute
			'==========================================================================================
			Using scmdDelete As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				' With a transaction, the delete is undone if the caller rolls back. With Nothing
				' it takes effect at once.
				scmdDelete.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbIDSYS.Delete: Error deleting data from table ""IDSYS"": " & ex.Message, ex)
		End Try

	End Sub

	'''<summary>
	'''This function increment the current IDSYS Number of specific field, loading an ID Number for add new record
	'''<param name="strFieldName">The field need be get a ID Number</param>
	'''<param name="strTableName">The Table using ID Number</param>
	'''</summary>
	Friend Shared Function GetIDByFieldName(ByVal strFieldName As String, ByVal strTableName As String) As Integer
		' Stays 0 only if an exception leaves before the first read. Otherwise it ends as the new
		' ID or -1.
		Dim iID As Integer = 0
		Try
			Using scNewConnect As New SqlConnection(g_strConnectionString)
				scNewConnect.Open()
				' The read, the UPDATE and the existence check share this transaction, so the new
				' counter value and the check are committed together.
				Using stTranIDSYS As SqlClient.SqlTransaction = scNewConnect.BeginTransaction("GetIDSysTransaction")
					Dim strSQL As String = ""
					Using scmdCommand As SqlCommand = scNewConnect.CreateCommand
						scmdCommand.Connection = scNewConnect
						scmdCommand.Transaction = stTranIDSYS
						'this code increment current ID in IDSYS and get the Next ID for Current Record
						strSQL = "Select " & strFieldName & " FROM IDSYS WITH (UPDLOCK, HOLDLOCK) WHERE [RECNUM] =(Select MIN(RECNUM) from IDSYS)"
						' The read and the UPDATE both pick the row with the lowest RECNUM, so
						' when IDSYS holds several rows they still read and write the same
						' counter. strFieldName is placed into the SQL text as is, so it must be a
						' column name of IDSYS.
						scmdCommand.CommandText = strSQL
						' With Option Strict Off, an empty IDSYS table makes ExecuteScalar return
						' Nothing, which converts to 0, so iID becomes 1 and the UPDATE below
						' changes no rows. A NULL in the column is DBNull, which cannot convert to
						' Integer and throws InvalidCastException.
						Dim iCurrent As Integer = scmdCommand.ExecuteScalar
						' Example: a stored counter of 41 gives iID 42, and 42 is written back.
						' With the default integer overflow checks, a counter at Integer.MaxValue
						' throws OverflowException here.
						iID = iCurrent + 1
						'Update ID for Current Record at IDSYS Table
						strSQL = "UPDATE IDSYS set " & strFieldName & " = " & iID & " where RECNUM = (Select MIN(RECNUM) from IDSYS)"
						scmdCommand.CommandText = strSQL
						scmdCommand.ExecuteNonQuery()
						'Check on Table need ID
						strSQL = "Select Count(ID) FROM " & strTableName & " WHERE [ID] =" & iID
						scmdCommand.CommandText = strSQL
						Dim iIDExists As Integer = scmdCommand.ExecuteScalar
						' The counter stays advanced when the ID is already taken. Example: the
						' counter goes from 41 to 42, the table already has ID 42, the caller gets
						' -1, and the next call tries 43. Callers must treat -1 as "no ID" and
						' call again rather than insert with it.
						If iIDExists > 0 Then
							iID = -1
						End If
						Try
							stTranIDSYS.Commit()
						Catch exc As Exception
							stTranIDSYS.Rollback()
							Throw
						End Try
					End Using
				End Using
			End Using
			' The value is returned after the commit attempt, on the same path whether the ID was
			' free or not.
			Return iID
		Catch ex As Exception
			Throw ex
		End Try
	End Function

End Class
