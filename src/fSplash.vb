''' <summary>
''' Shown while fMain loads.
''' </summary>
Public Class fSplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.BackColor = Color.White
        Me.Size = New Size(360, 120)
        ' The label fills the borderless form, so its centred product name and version, read from
        ' Application.ProductVersion at run time, is all the splash shows.
        Me.Controls.Add(New Label With {.Text = "SQL Digger " & Application.ProductVersion, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Me.Font.FontFamily, 16)})
    End Sub

End Class
