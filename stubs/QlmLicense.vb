' STAND-IN for the licence library: it can't be had here. It refuses every key, with a message;
' no key is made for it and none passes it.
Namespace InteractiveStudios.QlmLicenseLib

    Public Class QlmLicense

        ''' <summary>
        ''' The status flag of a key that is not valid.
        ''' </summary>
        Public Const StatusInvalid As Integer = 8

        Private _ProductName As String = ""

        Public Sub DefineProduct(ByVal productID As Integer, ByVal productName As String, ByVal majorVersion As Integer, ByVal minorVersion As Integer, ByVal encryptionKey As String, ByVal productGuid As String)
            _ProductName = productName
        End Sub

        ''' <summary>
        ''' Returns the validation message; GetStatus then tells the outcome.
        ''' </summary>
        Public Function ValidateLicense(ByVal licenseKey As String) As String
            Return "The licence key was refused: this build's licence library (a stand-in) accepts no key for " & _ProductName & "."
        End Function

        Public Function GetStatus() As Integer
            Return StatusInvalid
        End Function
    End Class

End Namespace
