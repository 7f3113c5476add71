Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the modal windows that the program's own code opens while a test runs it on this
''' thread: each message box is recorded and closed, and a file dialog is given FileName and
''' accepted (Mono's dialogs are plain forms).
''' </summary>
Friend NotInheritable Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public FileName As String
    Private WithEvents m_tmr As New Timer With {.Interval = 100}
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub New()
        m_tmr.Start()
    End Sub

    Private Sub m_tmr_Tick(sender As Object, e As EventArgs) Handles m_tmr.Tick
        For Each frm As Form In New ArrayList(Application.OpenForms)
            If frm.GetType.Name = "MessageBoxForm" Then
                Messages.Add(CStr(frm.GetType.GetField("msgbox_text", Hidden).GetValue(frm)))
                frm.Close()
            ElseIf frm.GetType.Name = "DialogForm" AndAlso frm.Visible Then
                Dim dlg As Object = frm.GetType.GetField("owner", Hidden).GetValue(frm)
                CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dlg), ComboBox).Text = FileName
                CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dlg), Button).PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pumps messages until the condition holds or the time runs out.
    ''' </summary>
    Public Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim dtmEnd As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > dtmEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_tmr.Dispose()
    End Sub

End Class

''' <summary>
''' Runs the tests' window work on one thread of its own, as the program runs on its one UI
''' thread: Mono keeps windows and timers per thread. Failures come back to the test.
''' </summary>
Friend Module UiThread

    Private ReadOnly m_queue As New Concurrent.BlockingCollection(Of Action)
    Private m_thread As Threading.Thread

    Public Sub Run(work As Action)
        SyncLock m_queue
            If m_thread Is Nothing Then
                m_thread = New Threading.Thread(Sub()
                                                    ' Mono runs a thread's timers only once a window of that thread exists.
                                                    Dim hwnd As IntPtr = New Form().Handle
                                                    For Each a As Action In m_queue.GetConsumingEnumerable()
                                                        a()
                                                    Next
                                                End Sub) With {.IsBackground = True}
                m_thread.SetApartmentState(Threading.ApartmentState.STA)
                m_thread.Start()
            End If
        End SyncLock
        Dim exFailure As Exception = Nothing
        Using evtDone As New Threading.ManualResetEventSlim
            m_queue.Add(Sub()
                            Try
                                work()
                            Catch ex As Exception
                                exFailure = ex
                            Finally
                                evtDone.Set()
                            End Try
                        End Sub)
            evtDone.Wait()
        End Using
        If exFailure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exFailure).Throw()
    End Sub

End Module

''' <summary>
''' Clicks as a user does on the stand-in controls of the forms.
''' </summary>
Friend Module Clicks

    ''' <summary>
    ''' Clicks the explorer bar's button of the item with that Key (the forms' bars have one group).
    ''' </summary>
    Public Sub ClickItem(bar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar, strKey As String)
        Dim btn As Button = FindButton(bar, bar.Groups(0).Items(strKey).Text)
        Assert.NotNull(btn)
        btn.PerformClick()
    End Sub

    Private Function FindButton(ctl As Control, strText As String) As Button
        For Each child As Control In ctl.Controls
            If TypeOf child Is Button AndAlso child.Text = strText Then Return CType(child, Button)
            Dim btn As Button = FindButton(child, strText)
            If btn IsNot Nothing Then Return btn
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Clicks the grid's visible row with that index.
    ''' </summary>
    Public Sub ClickRow(grid As Infragistics.Win.UltraWinGrid.UltraGrid, intRow As Integer)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(
            grid, {New MouseEventArgs(MouseButtons.Left, 1, 30, 22 + 20 * intRow + 5, 0)})
    End Sub

End Module
