' Lets the user pick a branch and a GarneTec account from two combo boxes and stores the choices
' in globals and in g_AppSettings. On load, each combo is filled from a DataTable with a prompt
' row inserted at index 0, then preselects the ID currently held in its global. Saving rejects the
' prompt row, copies the chosen IDs and branch text into the globals and g_AppSettings, then
' persists them. Errors during load or save are shown in message boxes instead of propagating.
#Region "Imports"
Imports System.Data.SqlClient

#End Region

Public Class frmSettings
    Private Sub LoadBranches()
        Dim dt As DataTable = clsDbBRANCH.GetBranches

        Dim dr As DataRow
        dr = dt.NewRow
        ' The prompt row takes ID 0 in the first column and the prompt text in the second, so that
        ' index 0 is never a real selection.
        dr(0) = 0
        dr(1) = "Please select..."

        dt.Rows.InsertAt(dr, 0)

        cboBranch.DataSource = dt
        cboBranch.DisplayMember = "DESC"
        cboBranch.ValueMember = "ID"
        cboBranch.SelectedValue = g_intBranchID
    End Sub
    Private Sub LoadGarneTecAcc()
        Dim dt As DataTable = clsDbACCOUNT.GetRivetMiningAccount

        Dim dr As DataRow
        dr = dt.NewRow
        dr(0) = 0
        dr(1) = "Please select..."

        dt.Rows.InsertAt(dr, 0)

        cboGarneTec.DataSource = dt
        cboGarneTec.DisplayMember = "DESC"
        cboGarneTec.ValueMember = "ID"
        cboGarneTec.SelectedValue = g_intGarneTecID

    End Sub
    Private Sub SaveSettings()
        Try

            'check branch
            If cboBranch.SelectedIndex <= 0 Then
                MessageBox.Show("Please select Branch", "Information")
                Exit Sub
            End If

            ' This check runs before the branch globals below are updated, so nothing changes
            ' when it fails.
            If cboGarneTec.SelectedIndex <= 0 Then
                MessageBox.Show("Please select GarneTec Account", "Information")
                Exit Sub
            End If

            g_intBranchID = CType(cboBranch.SelectedValue, Integer)
            ' Text is the DESC value of the selected row, because DESC is the display member.
            g_strBranchDesc = cboBranch.Text

            g_AppSettings.BranchID = g_intBranchID
            g_AppSettings.BranchDesc = g_strBranchDesc

            g_intGarneTecID = CType(cboGarneTec.SelectedValue, Integer)

            g_AppSettings.GarneTecID = g_intGarneTecID

            ' Persisting comes last, after every global and settings field has been assigned.
            g_AppSettings.SaveSettings()

            MessageBox.Show("Saved Successfully!", "Information")


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    Private Sub frmSettings_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            LoadBranches()
            LoadGarneTecAcc()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub
    Private Sub btnDatabaseConnection_Click(sender As System.Object, e As System.EventArgs) Handles btnDatabaseConnection.Click
        Using frm As New frmDatabaseConnection
            Dim result As DialogResult = frm.ShowDialog()
            If result = DialogResult.Yes Then
                ' Only DialogResult.Yes from the connection dialog sets the status-strip flag.
                g_blnHasStatusStripChanged = True
            End If
        End Using
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        Select Case e.Item.Key
            Case "Save"
                ' The flag is set before SaveSettings runs, so it stays set even when validation
                ' exits early or the save fails.
                g_blnHasStatusStripChanged = True
                SaveSettings()
        End Select


    End Sub

    Private Sub cboGarneTec_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboGarneTec.SelectedIndexChanged
        ' The prompt row is skipped, so the label keeps its last ID; selecting the row with ID 12
        ' shows "12".
        If cboGarneTec.SelectedIndex > 0 Then
            lblGarneTecID.Text = CType(cboGarneTec.SelectedValue, String)
        End If
    End Sub
End Class
