' Pushes lookup lists from the local database to a connected mobile device as CSV files. A timer
' polls the shared device status and enables the sync group only while the device is connected.
' Clicking the sync item runs SyncToDevice, which sends each checked list through
' SyncDataToDevice, and creates an indicator directory on the device if at least one file was
' copied. During a non-silent run a wait form shows the caption for the current list; this state
' is held in m_frmWait.
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win


Public Class frmSyncToDevice

    Dim m_frmWait As frmWait

    Private Sub CheckConnection()

        Try
            If mdlStartUp.x_rapi.Connected Then
                lblStatus.Text = "Device connected...."
                lblStatus.ForeColor = Color.Green
                tmrSync.Enabled = True
                UltraExplorerBar1.Groups(0).Enabled = True
            Else
                UltraExplorerBar1.Groups(0).Enabled = False
                lblStatus.Text = "Waiting for device... Try to re-plug in the device..."
                lblStatus.ForeColor = Color.Black
                ' Tries to connect, and the timer is turned back on so the next tick checks the
                ' result again.
                mdlStartUp.x_rapi.Connect()
                tmrSync.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Error: CheckConnection " & ex.Message)
            tmrSync.Enabled = True
        End Try
    End Sub

    Private Sub SyncToDevice(ByVal blnSilent As Boolean)
        Try

            ' Cleared first so that only lists sent in this run set it; SyncDataToDevice sets it
            ' after each copy.
            mdlDeclaration.g_blnHasNewSyncFile = False

            If Not blnSilent Then

                m_frmWait = New frmWait("Syncing data to mobile device. Please wait...", True)
                m_frmWait.Text = Application.ProductName
                m_frmWait.TopMost = True
                m_frmWait.Show()
                m_frmWait.BringToFront()
                ' The sync runs on the UI thread, so repeated DoEvents lets the wait form paint
                ' before the blocking work starts.
                Application.DoEvents()
                Application.DoEvents()
                Application.DoEvents()

            End If

            If chkBranch.Checked Then
                Dim dtBranches As DataTable = clsDbBRANCH.GetBranchesLookupList
                SyncDataToDevice("Syncing Branch List", dtBranches, "tbBranches", blnSilent)
            End If


            If chkAccount.Checked Then
                ' Accounts, salesmen and products are filtered by g_intBranchID, while the branch
                ' list is sent in full.
                Dim dtAccounts As DataTable = clsDbACCOUNT.GetAccountLookupList(g_intBranchID)
                SyncDataToDevice("Syncing Account List", dtAccounts, "tbAccounts", blnSilent)
            End If

            If chkSalesMan.Checked Then
                Dim dtSalesMan As DataTable = clsDbSALESMAN.GetSalesManLookupList(g_intBranchID)
                SyncDataToDevice("Syncing SalesMan List", dtSalesMan, "tbSalesMan", blnSilent)
            End If

            If chkProduct.Checked Then
                Dim dtProducts As DataTable = clsDbPRODUCT.GetProductLookupList(g_intBranchID)
                SyncDataToDevice("Syncing Product List", dtProducts, "tbProducts", blnSilent)
            End If


            ' The indicator directory is created only when at least one list was copied in this
            ' run.
            If mdlDeclaration.g_blnHasNewSyncFile Then
                If Not mdlStartUp.x_rapi.DeviceFileExists(g_strDeviceIndicateSyncDir) Then
                    mdlStartUp.x_rapi.CreateDeviceDirectory(g_strDeviceIndicateSyncDir)
                End If
            End If

            m_frmWait.Close()
            m_frmWait.Dispose()
            Application.DoEvents()
        Catch ex As Exception
            ' Any failure during the sync ends with a message and then a full application restart.
            MessageBox.Show("Error: " & ex.Message & vbCrLf & vbCrLf & "Application will be restarted!", "Error")
            m_frmWait.Close()
            m_frmWait.Dispose()
            Application.DoEvents()
            Application.Restart()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the list as CSV in the local MasterList folder, then copies it to the device's
    ''' master-list folder as tableName.csv and flags that new data was sent.
    ''' </summary>
    Private Sub SyncDataToDevice(ByVal strCaption As String, ByVal dtData As DataTable, ByVal strTableName As String, ByVal blnSilent As Boolean)
        ' The caption is written only when a wait form was opened by a non-silent sync.
        If Not blnSilent Then
            m_frmWait.lblMessage.Text = strCaption
            Application.DoEvents()
        End If

        Dim strLocalDir As String = System.IO.Path.Combine(Application.StartupPath, "MasterList")
        clsMethods.CheckDir(strLocalDir)
        ' For example, "tbBranches" gives StartupPath\MasterList\tbBranches.csv locally and
        ' g_strDeviceMasterListDir\tbBranches.csv on the device.
        Dim strLocalFile As String = System.IO.Path.Combine(strLocalDir, strTableName & ".csv")
        clsMethods.WriteToFile(clsMethods.ExportDataTableToCSV(dtData), strLocalFile, False)

        If Not mdlStartUp.x_rapi.DeviceFileExists(g_strDeviceMasterListDir) Then
            mdlStartUp.x_rapi.CreateDeviceDirectory(g_strDeviceMasterListDir)
        End If
        mdlStartUp.x_rapi.CopyFileToDevice(strLocalFile, g_strDeviceMasterListDir & "\" & strTableName & ".csv", True)

        mdlDeclaration.g_blnHasNewSyncFile = True
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        ' Only the "Sync To Device" item key does anything; other keys are ignored.
        Select Case e.Item.Key
            Case "Sync To Device"

                SyncToDevice(False)

            Case Else

        End Select
    End Sub

    Private Sub tmrSync_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSync.Tick
        Try
            ' The timer is stopped while the tick runs so it cannot fire again during a slow
            ' connect; each handled status turns it back on.
            tmrSync.Enabled = False
            If mdlDeclaration.g_DeviceSynchronised = mdlDeclaration.DeviceConnStatus.Connected Then
                CheckConnection()
            ElseIf mdlDeclaration.g_DeviceSynchronised = mdlDeclaration.DeviceConnStatus.JustDisconnected Then

                UltraExplorerBar1.Groups(0).Enabled = False
                lblStatus.Text = "Waiting for device... Try to re-plug in the device..."
                lblStatus.ForeColor = Color.Black
                tmrSync.Enabled = True

            ElseIf mdlDeclaration.g_DeviceSynchronised = mdlDeclaration.DeviceConnStatus.ProgramStart Then

                ' After the first one-second poll from Load, waiting at program start switches
                ' polling to every five seconds.
                tmrSync.Interval = 5000
                UltraExplorerBar1.Groups(0).Enabled = False
                lblStatus.Text = "Waiting for device... Try to re-plug in the device..."
                lblStatus.ForeColor = Color.Black
                tmrSync.Enabled = True

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub frmSyncToDevice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmrSync.Interval = 1000
        tmrSync.Enabled = True
    End Sub

End Class
