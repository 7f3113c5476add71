Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The start, the database upgrade, the tray and its Exit, the connection dialog.
''' </summary>
Public Class StartUpTests

    ''' <summary>
    ''' A WithEvents field of mdlStartUp, which VB compiles as a property.
    ''' </summary>
    Friend Shared Function ModuleProperty(Of T)(strName As String) As T
        Return CType(GetType(mdlStartUp).GetProperty(strName, BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), T)
    End Function

    ''' <summary>
    ''' On the UI thread: runs Main; once its tray icon shows, does the work inside the program's
    ''' loop, then chooses Exit from the tray menu. A failure shows as Main's message.
    ''' </summary>
    Friend Shared Sub RunMain(whileRunning As Action)
        Using dlg As New Dialogs, tmrExit As New Timer With {.Interval = 200}
            AddHandler tmrExit.Tick,
                Sub()
                    If Not ModuleProperty(Of NotifyIcon)("m_NotifyIcon").Visible Then Return
                    tmrExit.Stop()
                    whileRunning()
                    ModuleProperty(Of ToolStripItem)("m_exitMenu").PerformClick()
                End Sub
            tmrExit.Start()
            mdlStartUp.Main()
            Assert.True(dlg.Messages.Count = 0, String.Join(vbLf, dlg.Messages))
        End Using
        ' Exit took the icon out of the tray, before the display is gone.
        Assert.False(ModuleProperty(Of NotifyIcon)("m_NotifyIcon").Visible)
    End Sub

    <Fact>
    Public Sub Main_UpgradesShowsTrayIconAndExitEndsIt()
        TestDatabase.EnsureStarted()
        Dim astrMenu As String() = Nothing
        UiThread.Run(Sub() RunMain(Sub() astrMenu = ModuleProperty(Of NotifyIcon)("m_NotifyIcon").ContextMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray))
        Assert.Equal(New String() {"&Utility", "&Exit"}, astrMenu)
        ' The upgrade made the program's tables, and a second start applies nothing twice.
        Assert.False(clsDbEXI_Quotes.CheckExistingByRecID(Guid.NewGuid))
        Valtatia.VeltaRio.MySQLDatabase.DoUpgradeDatabase(g_strConnectionString, MySQLDatabase.modDbUpgrade.g_udUpgrades)
    End Sub

    <Fact>
    Public Sub DatabaseConnection_RefusesAFailingEntryAndSavesAWorkingOne()
        TestDatabase.EnsureStarted()
        UiThread.Run(AddressOf AnswerConnectionDialog)
        Assert.Equal(TestDatabase.ConnectionString(TestDatabase.Port), g_strConnectionString)
        Assert.Equal(g_strConnectionString, clsSettings.LoadSettings().SQLConnectionString)
    End Sub

    Private Sub AnswerConnectionDialog()
        Using dlg As New Dialogs, frm As New frmDatabaseConnection
            frm.Show()
            frm.txtServer.Text = "127.0.0.1,no-port"
            frm.txtDatabase.Text = "VeltaRio"
            frm.txtUsername.Text = "sa"
            frm.txtPassword.Text = "test"
            frm.btnOK.PerformClick()
            Assert.Equal(DialogResult.None, frm.DialogResult)
            Assert.Contains("Unable to connect", Assert.Single(dlg.Messages))

            frm.txtServer.Text = "127.0.0.1," & TestDatabase.Port
            frm.btnOK.PerformClick()
            Assert.Equal(DialogResult.Yes, frm.DialogResult)
        End Using
    End Sub

End Class
