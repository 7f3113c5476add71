' Stand-in for OpenNETCF.Desktop.Communication, written for this project from the program's own
' calls (it is not the real library). The mobile device is a folder on this machine: the
' environment variable DEVICE_DIR names it, default "Device" under the current directory. The
' device is plugged in while a file named "connected" exists in that folder
' (touch Device/connected, rm Device/connected). This module maps device paths onto the folder.
Option Strict On
Option Explicit On

Imports System
Imports System.IO
Imports System.Text.RegularExpressions

Namespace OpenNETCF.Desktop.Communication

    Friend Module DeviceFolder

        Friend Const MarkerName As String = "connected"

        ''' <summary>The folder that stands for the device, read on every call.</summary>
        Friend Function Root() As String
            Dim dir As String = Environment.GetEnvironmentVariable("DEVICE_DIR")
            If String.IsNullOrEmpty(dir) Then dir = "Device"
            Return Path.GetFullPath(dir)
        End Function

        ''' <summary>True while the marker exists, i.e. while the device is plugged in.</summary>
        Friend Function IsPresent() As Boolean
            Try
                Dim marker As String = Path.Combine(Root(), MarkerName)
                Return File.Exists(marker) OrElse Directory.Exists(marker)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Every file call of RAPI starts here: no device, no file access.</summary>
        Friend Sub RequireDevice()
            If Not IsPresent() Then
                Throw New IOException("No mobile device is connected (no '" & MarkerName & "' marker in " & Root() & ").")
            End If
        End Sub

        ''' <summary>
        ''' "\My Documents\Quotes\a.csv" becomes ROOT/My Documents/Quotes/a.csv. Either slash
        ''' separates; each part that exists in another case is matched without regard to case, as
        ''' on the device.
        ''' </summary>
        Friend Function MapPath(devicePath As String) As String
            Dim result As String = Root()
            For Each part As String In If(devicePath, "").Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
                If part = "." Then Continue For
                If part = ".." Then Throw New IOException("The device path leaves the device: " & devicePath)
                result = Path.Combine(result, MatchName(result, part))
            Next
            Return result
        End Function

        Private Function MatchName(dir As String, name As String) As String
            Dim exact As String = Path.Combine(dir, name)
            If Directory.Exists(dir) AndAlso Not File.Exists(exact) AndAlso Not Directory.Exists(exact) Then
                For Each entry As String In Directory.GetFileSystemEntries(dir)
                    Dim entryName As String = Path.GetFileName(entry)
                    If String.Equals(entryName, name, StringComparison.OrdinalIgnoreCase) Then Return entryName
                Next
            End If
            Return name
        End Function

        ''' <summary>A path on this machine: backslashes become '/' where '/' is the separator.</summary>
        Friend Function LocalPath(fileName As String) As String
            If Path.DirectorySeparatorChar = "/"c Then Return fileName.Replace("\"c, "/"c)
            Return fileName
        End Function

        ''' <summary>'*' and '?' wildcards, case-insensitive; "*.*" matches every name.</summary>
        Friend Function WildcardMatch(name As String, pattern As String) As Boolean
            If pattern = "*.*" Then pattern = "*"
            Dim rx As String = "^" & Regex.Escape(pattern).Replace("\*", ".*").Replace("\?", ".") & "$"
            Return Regex.IsMatch(name, rx, RegexOptions.IgnoreCase Or RegexOptions.CultureInvariant)
        End Function

    End Module

End Namespace
