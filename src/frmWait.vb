''' <summary>
''' Wait window that either shows a fixed message or shows an action label and a progress bar. The
''' constructor stores the mode and text, and Load applies them.
''' </summary>
Public Class frmWait
    Private strMessage As String

    Private WithEvents tmr As New Timer
    Private blnMessage As Boolean

   
    ''' <summary>
    ''' When blnMsg is True, strMessageText is shown as the message text.
    ''' </summary>
    Public Sub New(ByVal strMessageText As String, ByVal blnMsg As Boolean)
        InitializeComponent()
        strMessage = strMessageText
        blnMessage = blnMsg
    End Sub


    Private Sub frmWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If blnMessage Then
            lblAction.Visible = False
            ProgressBar1.Visible = False
            lblMessage.Text = strMessage

        Else
            lblAction.Visible = True
            ProgressBar1.Visible = True
            ' In progress mode a 500 ms timer is started, and its first tick stops it, so it fires
            ' only once.
            tmr.Interval = 500
            tmr.Enabled = True
            tmr.Start()
        End If

        Application.DoEvents()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr.Tick
        tmr.Stop()
        tmr.Enabled = False
    End Sub

End Class
