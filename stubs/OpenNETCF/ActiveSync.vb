' Stand-in for OpenNETCF.Desktop.Communication.ActiveSync, written for this project from the
' program's own calls (it is not the real library): the device is a folder on this machine (see
' DeviceFolder.vb). A WinForms timer on the thread that created it (the UI thread) looks for the
' "connected" marker every 500 ms and raises Active when it appears, Disconnect when it goes. A
' device already plugged in when the program starts raises Active on the first tick.
Option Strict On
Option Explicit On

Imports System

Namespace OpenNETCF.Desktop.Communication

    Public Class ActiveSync

        Public Event Active()
        Public Event Disconnect()

        Private WithEvents m_timer As System.Windows.Forms.Timer
        Private m_present As Boolean
        Private m_raising As Boolean

        Friend Sub New()
            m_timer = New System.Windows.Forms.Timer()
            m_timer.Interval = 500
            m_timer.Start()
        End Sub

        Private Sub m_timer_Tick(sender As Object, e As EventArgs) Handles m_timer.Tick
            ' The handlers show forms and modal message boxes, which pump messages and so run this
            ' timer again: no new event until the running one has returned. A change meanwhile is
            ' seen on the next tick after it.
            If m_raising Then Return
            Dim present As Boolean = DeviceFolder.IsPresent()
            If present = m_present Then Return
            m_present = present
            m_raising = True
            Try
                If present Then
                    RaiseEvent Active()
                Else
                    RaiseEvent Disconnect()
                End If
            Finally
                m_raising = False
            End Try
        End Sub

    End Class

End Namespace
