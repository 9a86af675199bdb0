''' <summary>
''' A ListViewItem that also carries an SQL text string, held privately behind SQLText.
''' </summary>
Public Class clListViewItem
    Inherits ListViewItem

    Private _SQLText As String

    Public Property SQLText() As String
        Get
            Return _SQLText
        End Get
        Set(ByVal value As String)
            _SQLText = value
        End Set
    End Property

End Class
