' Stand-in for the Infragistics WinForms controls (UltraExplorerBar), written for this project
' (Valtatia.VeltaRio.DownloadUtility) from what its forms call; not Infragistics code. The bar
' shows each group as a header with one button per item, and raises ItemClick for the items of
' enabled groups. Look settings (Style, GroupSettings.Style, ImageSizeLarge, item appearances) are
' kept, not drawn.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinExplorerBar

    Public Enum UltraExplorerBarStyle
        ExplorerBar
        Listbar
    End Enum

    Public Enum GroupStyle
        LargeImagesWithText
        ControlContainer
    End Enum

    Public Class UltraExplorerBarGroupSettings
        Public Property Style As GroupStyle
    End Class

    Public Class UltraExplorerBarItemAppearances
        Public Property Appearance As Infragistics.Win.Appearance
        Public Property ActiveAppearance As Infragistics.Win.Appearance
    End Class

    Public Class UltraExplorerBarItemSettings
        Public ReadOnly Property AppearancesLarge As New UltraExplorerBarItemAppearances
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs
        Public Sub New(item As UltraExplorerBarItem)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As UltraExplorerBarItem
    End Class

    Public Class UltraExplorerBarItem
        Private _text As String = ""
        Private _active As Boolean
        Friend Group As UltraExplorerBarGroup
        Friend Button As Button

        Public Property Key As String = ""
        Public ReadOnly Property Settings As New UltraExplorerBarItemSettings

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                UpdateView()
            End Set
        End Property

        ''' <summary>One item of the bar is active at a time; it is shown in bold.</summary>
        Public Property Active As Boolean
            Get
                Return _active
            End Get
            Set(value As Boolean)
                If value AndAlso Group IsNot Nothing AndAlso Group.Bar IsNot Nothing Then
                    For Each g In Group.Bar.Groups.List
                        For Each other In g.Items.List
                            If other IsNot Me AndAlso other._active Then other._active = False : other.UpdateView()
                        Next
                    Next
                End If
                _active = value
                UpdateView()
            End Set
        End Property

        Friend Sub UpdateView()
            If Button Is Nothing OrElse Group Is Nothing OrElse Group.Bar Is Nothing Then Return
            Button.Text = _text
            Button.Enabled = Group.Enabled
            Button.Font = If(_active, Group.Bar.BoldFont, Group.Bar.Font)
            Button.BackColor = If(_active, Color.FromArgb(255, 226, 160), SystemColors.Window)
        End Sub
    End Class

    Public Class UltraExplorerBarItemsCollection
        Private ReadOnly _group As UltraExplorerBarGroup
        Friend ReadOnly List As New List(Of UltraExplorerBarItem)

        Friend Sub New(group As UltraExplorerBarGroup)
            _group = group
        End Sub

        Public Sub AddRange(items As UltraExplorerBarItem())
            For Each it In items
                it.Group = _group
                List.Add(it)
            Next
            If _group.Bar IsNot Nothing Then _group.Bar.Rebuild()
        End Sub

        ''' <summary>The item with this Key.</summary>
        Default Public ReadOnly Property Item(key As String) As UltraExplorerBarItem
            Get
                For Each it In List
                    If it.Key = key Then Return it
                Next
                Throw New KeyNotFoundException("No item with the key '" & key & "'.")
            End Get
        End Property
    End Class

    Public Class UltraExplorerBarGroup
        Private _text As String = ""
        Private _enabled As Boolean = True
        Friend Bar As UltraExplorerBar
        Friend Header As Label

        Public Sub New()
            Items = New UltraExplorerBarItemsCollection(Me)
        End Sub

        Public ReadOnly Property Items As UltraExplorerBarItemsCollection

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                UpdateView()
            End Set
        End Property

        ''' <summary>A disabled group shows its items greyed and raises no ItemClick.</summary>
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                UpdateView()
            End Set
        End Property

        Friend Sub UpdateView()
            If Header IsNot Nothing Then
                Header.Text = _text
                Header.Enabled = _enabled
            End If
            For Each it In Items.List
                it.UpdateView()
            Next
        End Sub
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Private ReadOnly _bar As UltraExplorerBar
        Friend ReadOnly List As New List(Of UltraExplorerBarGroup)

        Friend Sub New(bar As UltraExplorerBar)
            _bar = bar
        End Sub

        Public Sub AddRange(groups As UltraExplorerBarGroup())
            For Each g In groups
                g.Bar = _bar
                List.Add(g)
            Next
            _bar.Rebuild()
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraExplorerBarGroup
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class UltraExplorerBar
        Inherits Control
        Implements ISupportInitialize

        Private _initialising As Boolean
        Private _boldFont As Font

        Public Event ItemClick(sender As Object, e As ItemEventArgs)

        Public Sub New()
            Groups = New UltraExplorerBarGroupsCollection(Me)
            BackColor = Color.FromArgb(214, 223, 247)
        End Sub

        Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection
        Public ReadOnly Property GroupSettings As New UltraExplorerBarGroupSettings
        Public Property ImageSizeLarge As Size
        Public Property Style As UltraExplorerBarStyle

        Friend ReadOnly Property BoldFont As Font
            Get
                If _boldFont Is Nothing OrElse Not _boldFont.FontFamily.Equals(Font.FontFamily) OrElse _boldFont.Size <> Font.Size Then
                    _boldFont = New Font(Font, FontStyle.Bold)
                End If
                Return _boldFont
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initialising = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initialising = False
            Rebuild()
        End Sub

        ''' <summary>Makes a header label per group and a button per item.</summary>
        Friend Sub Rebuild()
            If _initialising Then Return
            SuspendLayout()
            Dim old As New List(Of Control)
            For Each c As Control In Controls
                old.Add(c)
            Next
            Controls.Clear()
            For Each c In old
                c.Dispose()
            Next
            For Each g In Groups.List
                ' Group headers here are plain labels, so clicking one never collapses or expands
                ' its group, and every group's items stay shown. The real UltraExplorerBar
                ' collapses a group on a header click in ExplorerBar style and shows one group at
                ' a time in Listbar style.
                g.Header = New Label With {.Height = 26, .Font = BoldFont, .TextAlign = ContentAlignment.MiddleLeft,
                    .BackColor = Color.FromArgb(49, 106, 197), .ForeColor = Color.White, .Padding = New Padding(6, 0, 0, 0)}
                Controls.Add(g.Header)
                For Each it In g.Items.List
                    it.Button = New Button With {.Height = 36, .FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft,
                        .UseMnemonic = False, .Tag = it}
                    AddHandler it.Button.Click, AddressOf ItemButton_Click
                    Controls.Add(it.Button)
                Next
                g.UpdateView()
            Next
            ResumeLayout(True)
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim y = 0
            Dim w = ClientSize.Width
            For Each g In Groups.List
                If g.Header Is Nothing Then Continue For
                g.Header.SetBounds(0, y, w, g.Header.Height)
                y += g.Header.Height + 4
                For Each it In g.Items.List
                    it.Button.SetBounds(6, y, Math.Max(0, w - 12), it.Button.Height)
                    y += it.Button.Height + 4
                Next
                y += 8
            Next
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            For Each g In Groups.List
                If g.Header IsNot Nothing Then g.Header.Font = BoldFont
                g.UpdateView()
            Next
        End Sub

        Private Sub ItemButton_Click(sender As Object, e As EventArgs)
            Dim it = DirectCast(DirectCast(sender, Control).Tag, UltraExplorerBarItem)
            If it.Group Is Nothing OrElse Not it.Group.Enabled Then Return
            it.Active = True
            RaiseEvent ItemClick(Me, New ItemEventArgs(it))
        End Sub
    End Class

End Namespace
