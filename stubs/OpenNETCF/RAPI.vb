' Stand-in for OpenNETCF.Desktop.Communication.RAPI, written for this project from the program's
' own calls (it is not the real library): the device is a folder on this machine (see
' DeviceFolder.vb). Only the members the program calls are here. Device paths map under the
' folder; a file call while no device is plugged in throws an IOException.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.IO

Namespace OpenNETCF.Desktop.Communication

    Public Class RAPI
        Implements IDisposable

        Private m_connected As Boolean
        Private m_activeSync As ActiveSync

        ''' <summary>Never throws: the program creates it in a module field, before Main's Try.</summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' The one ActiveSync watcher of this RAPI, created on first use. Get it on the UI thread
        ''' (Main does, before Application.Run): its events are raised there.
        ''' </summary>
        Public ReadOnly Property ActiveSync As ActiveSync
            Get
                If m_activeSync Is Nothing Then m_activeSync = New ActiveSync()
                Return m_activeSync
            End Get
        End Property

        ''' <summary>Never throws; without a device, Connected stays False.</summary>
        Public Sub Connect()
            m_connected = DeviceFolder.IsPresent()
        End Sub

        ''' <summary>True after Connect while the device stays plugged in.</summary>
        Public ReadOnly Property Connected As Boolean
            Get
                If Not DeviceFolder.IsPresent() Then m_connected = False
                Return m_connected
            End Get
        End Property

        ''' <summary>Drops the connection: Connect makes a new one.</summary>
        Public Sub Disconnect()
            m_connected = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Disconnect()
        End Sub

        ''' <summary>
        ''' The files (not folders) matching a path whose last part may hold '*' and '?', e.g.
        ''' "\My Documents\Quotes\*.csv". Empty when nothing matches or the folder is missing.
        ''' </summary>
        Public Function EnumFiles(fileName As String) As FileList
            DeviceFolder.RequireDevice()
            Dim devicePath As String = If(fileName, "")
            Dim cut As Integer = Math.Max(devicePath.LastIndexOf("\"c), devicePath.LastIndexOf("/"c))
            Dim dir As String = DeviceFolder.MapPath(devicePath.Substring(0, cut + 1))
            Dim pattern As String = devicePath.Substring(cut + 1)

            Dim names As New List(Of String)
            If Directory.Exists(dir) Then
                For Each entry As String In Directory.GetFiles(dir)
                    Dim name As String = Path.GetFileName(entry)
                    If DeviceFolder.WildcardMatch(name, pattern) Then names.Add(name)
                Next
            End If
            names.Sort(StringComparer.OrdinalIgnoreCase)

            Dim list As New FileList()
            For Each name As String In names
                list.Add(New FileInformation(name))
            Next
            Return list
        End Function

        ''' <summary>Copies a device file to this machine (local path first).</summary>
        Public Sub CopyFileFromDevice(localFile As String, remoteFile As String, overwrite As Boolean)
            DeviceFolder.RequireDevice()
            Dim source As String = DeviceFolder.MapPath(remoteFile)
            If Not File.Exists(source) Then
                Throw New FileNotFoundException("The file " & remoteFile & " was not found on the device.", remoteFile)
            End If
            File.Copy(source, DeviceFolder.LocalPath(localFile), overwrite)
        End Sub

        ''' <summary>Copies a file of this machine to the device, creating the device folder if needed.</summary>
        Public Sub CopyFileToDevice(localFile As String, remoteFile As String, overwrite As Boolean)
            DeviceFolder.RequireDevice()
            Dim target As String = DeviceFolder.MapPath(remoteFile)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(DeviceFolder.LocalPath(localFile), target, overwrite)
        End Sub

        Public Sub DeleteDeviceFile(fileName As String)
            DeviceFolder.RequireDevice()
            Dim target As String = DeviceFolder.MapPath(fileName)
            If Not File.Exists(target) Then
                Throw New FileNotFoundException("The file " & fileName & " was not found on the device.", fileName)
            End If
            File.Delete(target)
        End Sub

        ''' <summary>True for an existing file or folder.</summary>
        Public Function DeviceFileExists(remoteFileName As String) As Boolean
            DeviceFolder.RequireDevice()
            Dim target As String = DeviceFolder.MapPath(remoteFileName)
            Return File.Exists(target) OrElse Directory.Exists(target)
        End Function

        ''' <summary>Creates the folder, and any missing parents, on the device.</summary>
        Public Sub CreateDeviceDirectory(pathName As String)
            DeviceFolder.RequireDevice()
            Directory.CreateDirectory(DeviceFolder.MapPath(pathName))
        End Sub

    End Class

End Namespace
