''' <summary>
''' An entry of a list or combo box: the text shown and the value behind it.
''' </summary>
Public Class ListItem

    Private _Text As String
    Private _Value As Object

    Public Sub New(ByVal text As String, ByVal value As Object)
        _Text = text
        _Value = value
    End Sub

    Public ReadOnly Property Text() As String
        Get
            Return _Text
        End Get
    End Property

    Public ReadOnly Property Value() As Object
        Get
            Return _Value
        End Get
    End Property

End Class
