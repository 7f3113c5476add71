' Main window that hosts one embedded child form at a time, filling the right panel of a split
' container, and swaps it when an explorer-bar item is clicked. On load it opens the invoices form
' and starts a timer. Each tick refreshes the server, database and branch labels from shared
' globals, but only while the shared changed flag is set. The previous child is closed before a
' new one is created.
Imports Valtatia.VeltaRio.DownloadUtility.mdlDeclaration
Imports Valtatia.VeltaRio.DownloadUtility.clsMethods
Public Class frmMain

    ''' <summary>
    ''' The child form currently shown in the panel, replaced on every navigation.
    ''' </summary>
    Dim m_frm As Form


#Region "Methods"

    Private Sub LoadStatusStrip()
        ' Other code sets this flag; it is cleared here so later ticks do nothing until it is set
        ' again.
        If g_blnHasStatusStripChanged Then
            Dim ServerProperty = ExtractServerConnectionString(g_strConnectionString)

            tstripServerName.Text = ServerProperty.ServerName
            tstripDatabase.Text = ServerProperty.DatabaseName
            g_blnHasStatusStripChanged = False
            tstripBranch.Text = g_strBranchDesc
        End If


    End Sub

#End Region

#Region "Events"

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        ' This runs before the key is checked, so the "Close" item also closes the current child
        ' first.
        If Not m_frm Is Nothing Then
            m_frm.Close()
        End If
        Select Case e.Item.Key
            Case "Rivet Mining's Invoices"
                m_frm = New frmRivetInvoices
                ' A child window, not an MDI child: Mono refuses an MDI child inside a panel.
                m_frm.TopLevel = False
                m_frm.Parent = SplitContainer1.Panel2
                m_frm.Dock = DockStyle.Fill
                m_frm.Show()
            Case "Sync Master List"
                m_frm = New frmSyncToDevice
                m_frm.TopLevel = False
                m_frm.Parent = SplitContainer1.Panel2
                m_frm.Dock = DockStyle.Fill
                m_frm.Show()
            Case "Settings"
                m_frm = New frmSettings
                m_frm.TopLevel = False
                m_frm.Parent = SplitContainer1.Panel2
                m_frm.Dock = DockStyle.Fill
                m_frm.Show()
            Case "Close"
                Me.Close()
        End Select
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Application.ProductName & " - Version " & Application.ProductVersion
        g_blnHasStatusStripChanged = True
        tmrUpdateStatusStrip.Enabled = True
        Try
            UltraExplorerBar1.Groups(0).Items("Rivet Mining's Invoices").Active = True
            m_frm = New frmRivetInvoices
            m_frm.TopLevel = False
            m_frm.Parent = SplitContainer1.Panel2
            m_frm.Dock = DockStyle.Fill
            m_frm.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try
    End Sub

    Private Sub tmrUpdateStatusStrip_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdateStatusStrip.Tick
        Try
            ' The timer is paused so ticks cannot overlap during the refresh. Errors are
            ' swallowed, and the Finally block restarts the timer either way.
            tmrUpdateStatusStrip.Enabled = False
            LoadStatusStrip()
        Catch ex As Exception
        Finally
            tmrUpdateStatusStrip.Enabled = True
        End Try

    End Sub


#End Region

End Class
