' Stand-in for OpenNETCF.Desktop.Communication.FileList and FileInformation, written for this
' project from the program's own calls (it is not the real library): the device is a folder on
' this machine, and RAPI.EnumFiles lists its files with these.
Option Strict On
Option Explicit On

Imports System.Collections.Generic

Namespace OpenNETCF.Desktop.Communication

    Public Class FileList
        Private ReadOnly m_items As New List(Of FileInformation)

        Friend Sub New()
        End Sub

        Friend Sub Add(item As FileInformation)
            m_items.Add(item)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As FileInformation
            Get
                Return m_items(index)
            End Get
        End Property
    End Class

    Public Class FileInformation
        Private ReadOnly m_fileName As String

        Friend Sub New(fileName As String)
            m_fileName = fileName
        End Sub

        ''' <summary>The bare name, without the folder.</summary>
        Public ReadOnly Property FileName As String
            Get
                Return m_fileName
            End Get
        End Property
    End Class

End Namespace
