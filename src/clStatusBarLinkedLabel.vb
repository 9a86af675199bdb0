' A StatusBar that shows a LinkLabel over one owner-drawn panel. Setting setLinkLabelPanel marks
' that panel as owner-draw, so each DrawItem places the label over the panel's bounds and shows
' it. Clicking a link marks it visited and opens its LinkData when that starts with "www" or
' "http".
Imports System.Windows.Forms

Public Class clStatusBarLinkedLabel
    Inherits StatusBar

    Private _linkLabelBarPanel As Integer = 0
    Public LinkLabel As New LinkLabel()

    Sub New()
        MyBase.New()
        ' Stays hidden until the first draw gives it a position.
        LinkLabel.Hide()
        Controls.Add(LinkLabel)
        AddHandler DrawItem, AddressOf Reposition
        AddHandler LinkLabel.LinkClicked, AddressOf LinkLabel_LinkClicked
    End Sub

    Public Property setLinkLabelPanel() As Integer
        Get
            Return _linkLabelBarPanel
        End Get
        Set(ByVal value As Integer)
            Me._linkLabelBarPanel = value
            ' The index must already exist in Panels, otherwise the setter throws after the field
            ' has changed.
            Panels(_linkLabelBarPanel).Style = StatusBarPanelStyle.OwnerDraw
        End Set
    End Property

    Private Sub Reposition(ByVal sender As Object, ByVal sbdevent As StatusBarDrawItemEventArgs)
        ' Placed 2 pixels below the panel's top, with the panel's full size.
        LinkLabel.Location = New Point(sbdevent.Bounds.X, sbdevent.Bounds.Y + 2)
        LinkLabel.Size = New Size(sbdevent.Bounds.Width, sbdevent.Bounds.Height)
        ' Clears only the placeholder that the main form sets; text that a caller has set stays,
        ' also when it was set before the first draw.
        If LinkLabel.Text = "Linklabel" Then LinkLabel.Text = ""
        LinkLabel.Show()
    End Sub

    Public Sub LinkLabel_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Try
            LinkLabel.Links(LinkLabel.Links.IndexOf(e.Link)).Visited = True
            Dim target As String = e.Link.LinkData
            ' The target is handed to the shell; any failure is swallowed by the Catch.
            If Not target Is Nothing AndAlso (target.StartsWith("www") Or target.StartsWith("http")) Then System.Diagnostics.Process.Start(target)
        Catch ex As Exception

        End Try
    End Sub
End Class
