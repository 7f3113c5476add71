' Reads rows of the IDSYS table into the typed dataset clsDsIDSYS, with every query selecting the
' same fixed column list and filling the dataset's table named IDSYS. Callers pass a SqlConnection
' they own, plus optional SqlParameter objects. Each parameter's name, minus the leading @,
' becomes a column name in a WHERE clause joined by AND. The Like variants compare string values
' with LIKE and all other values with =. The Sort variants check the caller's ORDER BY text
' against a column-list pattern before appending it after any WHERE clause. Every method wraps
' failures in an ApplicationException that carries the original as InnerException, except
' ThreadAbortException, which is rethrown unchanged.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbIDSYS


#Region "Methods"

#Region "SELECT"

    ''' <summary>
    ''' Returns every row of IDSYS, with no filter, in the order given by strOrderBy. For example,
    ''' "RECNUM DESC" produces the fixed SELECT followed by " ORDER BY RECNUM DESC", while an empty
    ''' or blank string leaves the server's default order.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsIDSYS
        Try
            ' The pattern admits only column names separated by commas, each optionally followed
            ' by ASC or DESC. "[RECNUM] DESC, PRODUCT_ID" passes, while any text with quotes,
            ' semicolons, parentheses or other words is refused. An empty string also passes and
            ' adds no ORDER BY. A Nothing value makes Regex.IsMatch throw ArgumentNullException.
            If Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then
                ' This throw sits inside the Try, so the general Catch below catches it. The
                ' caller therefore receives an ApplicationException whose InnerException is this
                ' ArgumentException.
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            ' The ORDER BY is added only when strOrderBy has visible text. A string of spaces
            ' passes the pattern above, yet IsNullOrWhiteSpace treats it as empty, so it adds
            ' nothing here. The sort text is pasted into the SQL as typed, which is why the
            ' pattern check must run first.
            Dim strSql As String = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]" & _
                        If(String.IsNullOrWhiteSpace(strOrderBy), "", " ORDER BY " & strOrderBy)

            ' The Using blocks dispose the command and adapter even on the early Return. The
            ' connection itself is not disposed here and stays with the caller.
            Using cmdToExecute As SqlCommand = _
                New SqlCommand(strSql, scConnection)
                Using daToExecute As SqlDataAdapter = _
                    New SqlDataAdapter(cmdToExecute)

                    ' A fresh typed dataset is created for each call, so results from earlier
                    ' calls are never merged into it.
                    Dim dsReturn As New clsDsIDSYS

                    ' The DirectCast selects the Fill(DataSet, String) overload, and the name
                    ' "IDSYS" routes rows into the typed table of that name. If the connection is
                    ' closed, Fill opens it for the query and closes it again; an open connection
                    ' is left open.
                    daToExecute.Fill(DirectCast(dsReturn, DataSet), _
                                     "IDSYS")

                    ' Returning inside the Using blocks still runs their disposal before control
                    ' leaves the method.
                    Return dsReturn

                End Using 'daToExecute
            End Using 'cmdToExecute

        Catch thrExcp As System.Threading.ThreadAbortException
            'Take no action
            Throw

        Catch excGeneral As Exception
            ' Only exceptions other than ThreadAbortException reach this point. These include
            ' database errors and the sort-order ArgumentException. Each is wrapped with the table
            ' name and the original message, and the original is kept as InnerException for
            ' callers that need the exact cause.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from " & _
                            "table ""IDSYS"": " & _
                            excGeneral.Message, _
                            excGeneral)

        End Try

    End Function

    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ParamArray ByVal aspParams() As SqlParameter) As clsDsIDSYS
        ' Parameter-name checks and SQL building happen inside the Try, so a rejected name also
        ' reaches the caller wrapped in an ApplicationException.
        Try
            Dim strSql As String = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Add any specified parameters and validate parameter name
            Dim colParamNames As New List(Of String)
            ' With no arguments, the ParamArray is an empty array, the loop does nothing and no
            ' WHERE clause is written.
            For Each spParam As SqlParameter In aspParams
                ' Each name must start with @, because the same text is used both as the
                ' placeholder in the SQL and, after trimming, as the column name. One bad name
                ' stops the whole call before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim strips @ from both ends of the name, so "@RECNUM" becomes "[RECNUM] =
                ' @RECNUM". The parameter name must therefore match an IDSYS column, or the server
                ' rejects the query when Fill runs.
                colParamNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            If colParamNames.Count > 0 Then
                ' Conditions are joined with AND, so a row must satisfy every parameter. Two
                ' parameters, @RECNUM and @TILL_ID, give WHERE [RECNUM] = @RECNUM AND [TILL_ID] =
                ' @TILL_ID.
                strSql &= " WHERE " & String.Join(" AND ", colParamNames.ToArray())
            End If

            Using cmdToExecute As SqlCommand = _
                New SqlCommand(strSql, scConnection)
                ' The same parameter objects are attached to the command, so the values travel as
                ' SQL parameters rather than as text inside the statement.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daToExecute As SqlDataAdapter = _
                    New SqlDataAdapter(cmdToExecute)

                    Dim dsReturn As New clsDsIDSYS

                    daToExecute.Fill(DirectCast(dsReturn, DataSet), _
                                     "IDSYS")

                    Return dsReturn

                End Using 'daToExecute
            End Using 'cmdToExecute

        Catch thrExcp As System.Threading.ThreadAbortException
            'Take no action
            Throw

        Catch excGeneral As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from " & _
                            "table ""IDSYS"": " & _
                            excGeneral.Message, _
                            excGeneral)

        End Try

    End Function

    ''' <summary>
    ''' Combines the equality filter of GetDataSet with the sort of the first GetDataSetSort. The
    ''' WHERE clause is built first because, in SQL, ORDER BY must come after it.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                      ParamArray ByVal aspParams() As SqlParameter) As clsDsIDSYS
        Try
            Dim strSql As String = _
                    "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Add any specified parameters and validate parameter name
            Dim colParamNames As New List(Of String)
            ' Parameter names are checked before the sort text. A call with both a bad name and a
            ' bad sort therefore reports the name.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                colParamNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            If colParamNames.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", colParamNames.ToArray())
            End If
            ' The same column-list pattern as in the first GetDataSetSort applies, so something
            ' like "PRODUCT_ID ASC, RECNUM DESC" is accepted. A Nothing sort string fails here and
            ' is wrapped by the general Catch.
            If Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            ' The ORDER BY is appended to a string that may already hold a WHERE clause. For
            ' example, with @TILL_ID and "RECNUM", the SQL ends in WHERE [TILL_ID] = @TILL_ID
            ' ORDER BY RECNUM.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

            Using cmdToExecute As SqlCommand = _
                New SqlCommand(strSql, scConnection)
                ' The parameters are added after the SQL text is final. Their names must still
                ' match the placeholders written into the WHERE clause.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daToExecute As SqlDataAdapter = _
                    New SqlDataAdapter(cmdToExecute)

                    Dim dsReturn As New clsDsIDSYS

                    daToExecute.Fill(DirectCast(dsReturn, DataSet), _
                                     "IDSYS")

                    Return dsReturn

                End Using 'daToExecute
            End Using 'cmdToExecute

        Catch thrExcp As System.Threading.ThreadAbortException
            'Take no action
            Throw

        Catch excGeneral As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from " & _
                            "table ""IDSYS"": " & _
                            excGeneral.Message, _
                            excGeneral)

        End Try

    End Function

    ''' <summary>Select records from <c>IDSYS</c> based on values supplied in parameters. All %
    ''' characters in string parameter values will be interpreted as wildcards.</summary>
    ''' <returns>Typed <c>clsDsIDSYS</c> dataset returned from query.</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                      ParamArray ByVal aspParams() As SqlParameter) As clsDsIDSYS
        ' Each condition is chosen by the runtime type of the parameter's Value, not by its
        ' SqlDbType. A string value therefore gets LIKE even when its column is numeric.
        Try
            Dim strSql As String = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Add any specified parameters and validate parameter name
            Dim colParamNames As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values use LIKE, so "C%" on @PRODUCT_ID matches any value starting with
                ' C. Besides %, SQL Server's LIKE also treats _ and [ ] as pattern characters, so
                ' strings containing them are matched as patterns too.
                If TypeOf spParam.Value Is String Then
                    colParamNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, such as the integer 27, take the equality path and behave
                    ' exactly as in GetDataSet.
                    colParamNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Conditions of both kinds are joined with AND. For example, "C%" on @PRODUCT_ID plus
            ' 27 on @RECNUM gives WHERE [PRODUCT_ID] LIKE @PRODUCT_ID AND [RECNUM] = @RECNUM.
            If colParamNames.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", colParamNames.ToArray())
            End If

            Using cmdToExecute As SqlCommand = _
                New SqlCommand(strSql, scConnection)
                ' The wildcard text reaches the server only as a parameter value. The % is read by
                ' LIKE on the server and never becomes part of the SQL statement text.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daToExecute As SqlDataAdapter = _
                    New SqlDataAdapter(cmdToExecute)

                    Dim dsReturn As New clsDsIDSYS

                    daToExecute.Fill(DirectCast(dsReturn, DataSet), _
                                     "IDSYS")

                    Return dsReturn

                End Using 'daToExecute
            End Using 'cmdToExecute

        Catch thrExcp As System.Threading.ThreadAbortException
            'Take no action
            Throw

        Catch excGeneral As Exception
            ' The wrapped message names GetDataSet, the same as the equality and sort methods. A
            ' caller reading only the message text cannot tell these methods apart.
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from " & _
                            "table ""IDSYS"": " & _
                            excGeneral.Message, _
                            excGeneral)

        End Try

    End Function

    ''' <summary>Select records from <c>IDSYS</c> based on values supplied in parameters. All %
    ''' characters in string parameter values will be interpreted as wildcards.</summary>
    ''' <param name="strOrderBy">Sort order for returned dataset.</param>
    ''' <returns>Typed <c>clsDsIDSYS</c> dataset returned from query.</returns>
    ''' <remarks><list type="item">
    ''' <item>Example # 1: Specifying a single value for one of the integer columns.</item>
    ''' <item><code>dsIDSYS = clsDbIDSYS.GetDataSetLikeSort("RECNUM", oscCon, _<br/>
    '''         New SqlClient.SqlParameter("@RECNUM", 27))</code></item>
    ''' <item>Example # 2: Using a single wildcard character to retrieve "like" values.</item>
    ''' <item><code>dsIDSYS = clsDbIDSYS.GetDataSetLikeSort("RECNUM", oscCon, _<br/>
    '''         New SqlClient.SqlParameter("@PRODUCT_ID", "C%"))</code></item>
    ''' </list></remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                      ParamArray ByVal aspParams() As SqlParameter) As clsDsIDSYS
        ' Follows the same steps as GetDataSetLike, then validates and appends the sort text. The
        ' order is: check names, build the LIKE or = conditions, check the sort, append ORDER BY,
        ' attach the parameters, fill.
        Try
            Dim strSql As String = _
                    "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Add any specified parameters and validate parameter name
            Dim colParamNames As New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The LIKE or = choice per parameter is the same as in GetDataSetLike. Example 2
                ' in the remarks, "C%" on @PRODUCT_ID, therefore yields [PRODUCT_ID] LIKE
                ' @PRODUCT_ID.
                If TypeOf spParam.Value Is String Then
                    colParamNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    colParamNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next
            If colParamNames.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", colParamNames.ToArray())
            End If
            ' Sort validation runs after the parameter loop. A parameter name without @ is
            ' reported before a malformed sort string.
            If Not Regex.IsMatch(strOrderBy, "^ *(\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?( *, *\[?\w+\]?(\.\[?\w+\]?)*( +(ASC|DESC))?)*)? *$", RegexOptions.IgnoreCase) Then
                Throw New ArgumentException("Invalid sort order: " & strOrderBy)
            End If
            ' In Example 1 of the remarks, the integer 27 gives WHERE [RECNUM] = @RECNUM, and
            ' "RECNUM" then adds ORDER BY RECNUM after it.
            If Not String.IsNullOrWhiteSpace(strOrderBy) Then strSql &= " ORDER BY " & strOrderBy

            Using cmdToExecute As SqlCommand = _
                New SqlCommand(strSql, scConnection)
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daToExecute As SqlDataAdapter = _
                    New SqlDataAdapter(cmdToExecute)

                    Dim dsReturn As New clsDsIDSYS

                    daToExecute.Fill(DirectCast(dsReturn, DataSet), _
                                     "IDSYS")

                    Return dsReturn

                End Using 'daToExecute
            End Using 'cmdToExecute

        Catch thrExcp As System.Threading.ThreadAbortException
            'Take no action
            Throw

        Catch excGeneral As Exception
            Throw New ApplicationException("clsDbIDSYS.GetDataSet: Error retrieving data from " & _
                            "table ""IDSYS"": " & _
                            excGeneral.Message, _
                            excGeneral)

        End Try

    End Function

    ''' <summary>
    ''' Runs the fixed SELECT with no WHERE or ORDER BY. It fills the dataset with every row of
    ''' IDSYS, not just one, in whatever order the server returns.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection) As clsDsIDSYS
        Try
            Dim strSql As String = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            Using cmdToExecute As SqlCommand = _
                New SqlCommand(strSql, scConnection)
                Using daToExecute As SqlDataAdapter = _
                    New SqlDataAdapter(cmdToExecute)

                    Dim dsReturn As New clsDsIDSYS

                    daToExecute.Fill(DirectCast(dsReturn, DataSet), _
                                     "IDSYS")
                    ' The returned dataset holds all rows found. An empty IDSYS table gives an
                    ' empty table, not Nothing and not an exception.
                    Return dsReturn
                End Using 'daToExecute
            End Using 'cmdToExecute

        Catch thrExcp As System.Threading.ThreadAbortException
            'Take no action
            Throw

        Catch excGeneral As Exception
            ' This wrapper names GetRecord, unlike the select methods above. The inner exception
            ' still carries the original database error.
            Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from " & _
                            "table ""IDSYS"": " & _
                            excGeneral.Message, _
                            excGeneral)

        End Try

    End Function

    ''' <summary>
    ''' Builds the same equality filter as GetDataSet. Nothing limits the result to one row:
    ''' parameters that match several rows return them all, and parameters that match none return an
    ''' empty table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                      ParamArray ByVal aspParams() As SqlParameter) As clsDsIDSYS
        Try
            Dim strSql As String = _
                "SELECT [RECNUM], [PRODUCT_ID], [PROMOH_ID], [PRODGRP_ID], [PAYTYPES_ID], [SALESMAN_ID], [SHIFTH_ID], [TILL_ID], [DEPOSITS_ID], [ECMAKE_ID], [ECMODEL_ID], [ECGROUP_ID], [ECITEM_ID], [ORDERH_ID], [ORDERL_ID], [TAXTYPE_ID], [COMPANY_ID], [BRANCH_ID], [ACCOUNT_ID], [CONTACT_ID], [MATRIXH_ID], [MATRIXI_ID], [ACMATRIX_ID], [GLCHART_ID], [GLTRAN_ID], [STDJNLG_ID], [STDJNLH_ID], [STDJNL_ID], [TRANSB_ID], [TRANSH_ID], [TRANSL_ID], [JOURNALH_ID], [JOURNAL_ID], [GLGROUP_ID], [DEPT_ID], [FRANCHIS_ID], [BANK_ID], [BANK_FEE_ID], [BANRECH_ID], [BANKRECL_ID], [VEHICLE_ID], [PLGROUP_ID], [CHQ_DEP_ID], [ACGROUP_ID], [ACAREA_ID], [COURIER_ID], [MESSAGES_ID], [BANK_DEP_ID], [BANKRECO_ID], [PAYEE_ID], [SALETYPE_ID], [MECHANIC_ID], [KIT_ID], [SHOCK_ID], [VEHGROUP_ID], [GSTTRANS_ID], [FORMS_ID], [VHQUOTE_ID], [VHQUOTEL_ID], [IMPORT_ID], [ORDERNUM_ID], [FACTORY_ID], [ACSEARCH_ID], [HOLDENVIN_ID], [VEHSHEDH_ID], [VEHSHEDL_ID], [PRODDTL_ID], [CRYSTAL_ID], [VEHDATES_ID], [codes_id], [BRANCHH_ID], [BRANCHL_ID], [WRECKH_ID], [WRECKL_ID], [WRECKTRH_ID], [WRECKTRL_ID], [GLDISSEC_ID], [PROSPECT_ID], [PROSCALL_ID], [PAYNAME_ID], [PAYDEDUC_ID], [PAYSUPER_ID], [PAYENT_ID], [PAYWAGES_ID], [PAYSUPSE_ID], [PAYROLLH_ID], [PAYROLLL_ID], [PAYROLLI_ID], [WARRANTH_ID], [SUPPORT_ID], [SUPPEVNT_ID], [SUPSOLN_ID], [PAYWORK_ID], [PAYHOUR_ID], [PAYAUTHH_ID], [PAYAUTHL_ID], [PRODCAT_ID], [VML_ID] FROM [IDSYS]"
            ' Add any specified parameters and validate parameter name
            Dim colParamNames As New List(Of String)
            ' An empty ParamArray skips the loop, so the call returns the whole table, just like
            ' the overload without parameters.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' As in GetDataSet, the column name is the parameter name with @ removed. Only
                ' equality is used here, so a string such as "C%" is compared literally, not as a
                ' pattern.
                colParamNames.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next
            If colParamNames.Count > 0 Then
                strSql &= " WHERE " & String.Join(" AND ", colParamNames.ToArray())
            End If
            Using cmdToExecute As SqlCommand = _
                New SqlCommand(strSql, scConnection)
                ' The parameter values are sent with the command and bound to the placeholders
                ' that the loop above wrote into the WHERE clause.
                cmdToExecute.Parameters.AddRange(aspParams)
                Using daToExecute As SqlDataAdapter = _
                    New SqlDataAdapter(cmdToExecute)

                    Dim dsReturn As New clsDsIDSYS

                    daToExecute.Fill(DirectCast(dsReturn, DataSet), _
                                     "IDSYS")
                    Return dsReturn
                End Using 'daToExecute
            End Using 'cmdToExecute

        Catch thrExcp As System.Threading.ThreadAbortException
            'Take no action
            Throw

        Catch excGeneral As Exception
            ' Any failure, including a parameter name rejected by the loop above, reaches the
            ' caller as an ApplicationException that names GetRecord.
            Throw New ApplicationException("clsDbIDSYS.GetRecord: Error retrieving data from " & _
                            "table ""IDSYS"": " & _
                            excGeneral.Message, _
                            excGeneral)

        End Try

    End Function

#End Region 'SELECT


#End Region 'Methods


End Class
