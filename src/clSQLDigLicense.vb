' Decides whether the stored license key unlocks the Pro level, and saves a new key only once it
' validates. GetLicenseType reads the key from the shared settings object and sets LicType to PRO
' or LITE. It calls ValidateKey, which checks the key through QlmLicense and maps the returned
' status flags to pass or fail. SaveLicense runs the same check on the given key before it writes
' anything to settings or raises LicenseKeySaved.
Imports SQLDigger.GenProcs
Imports InteractiveStudios.QlmLicenseLib

Public Class clSQLDigLicense

    Private _LicType As LicenseType
    Private _ErrorMsg As String
    Private _LicKey As String
    Private _LicTo As String

    Public Event LicenseKeySaved()

    Public Property LicType() As Integer
        Get
            Return _LicType
        End Get
        Set(ByVal value As Integer)
            _LicType = value
        End Set
    End Property
    Public Property ErrorMSG() As String
        Get
            Return _ErrorMsg
        End Get
        Set(ByVal value As String)
            _ErrorMsg = value
        End Set
    End Property
    ''' <summary>
    ''' True when the set bits of one value all lie in the other. With a single flag as nVal2,
    ''' status 6 and flag 4 give 6 And 4 = 4, which is true. A status of 0 matches every flag,
    ''' because 0 And 8 = 0 = nVal1.
    ''' </summary>
    Private Function IsTrue(ByVal nVal1 As Integer, ByVal nVal2 As Integer) As Boolean
        If (nVal1 And nVal2) = nVal1 Or (nVal1 And nVal2) = nVal2 Then
            IsTrue = True
        Else
            IsTrue = False
        End If
    End Function
    ''' <summary>
    ''' The failure flags are tested first, so any of them wins over 4 or 2. For example, status 68
    ''' (4 plus 64) passes the flag-4 test but fails on 64. Status 0 falls into the first branch and
    ''' fails. An exception shows a message box and returns False.
    ''' </summary>
    Private Function ValidateKey() As Boolean
        Dim bValidateKey As Boolean = False
        Try
            Dim oLic As New QlmLicense
            With oLic
                .DefineProduct(1, "SQL Digger Pro", 2, 50, "YOUR_ENCRYPTION_KEY", "{00000000-0000-0000-0000-000000000000}")
                ' Keeps the library's message so callers can read it through ErrorMSG.
                _ErrorMsg = .ValidateLicense(_LicKey)
                Dim nStatus As Integer = CInt(.GetStatus())
                If IsTrue(nStatus, 8) Or IsTrue(nStatus, 16) Or IsTrue(nStatus, 32) Or IsTrue(nStatus, 256) Or IsTrue(nStatus, 128) Then
                    bValidateKey = False
                ElseIf IsTrue(nStatus, 4) Then
                    If IsTrue(nStatus, 64) Then
                        bValidateKey = False
                    Else
                        bValidateKey = True
                    End If
                ElseIf IsTrue(nStatus, 2) Then
                    bValidateKey = True
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return bValidateKey
    End Function

    Public Sub GetLicenseType()
        _LicKey = GenProcs.oSettings.DigLicense.ToString
        ' An empty key gives LITE without calling the license library.
        If _LicKey <> "" Then
            If ValidateKey() Then
                _LicType = LicenseType.PRO
            Else
                _LicType = LicenseType.LITE
            End If
        Else
            _LicType = LicenseType.LITE
        End If
    End Sub
    Public Function SaveLicense(ByVal LicKey As String, ByVal LicTo As String) As Boolean
        SaveLicense = False
        ' Both fields are overwritten even when the key then fails validation.
        _LicKey = LicKey
        _LicTo = LicTo
        If ValidateKey() Then
            With GenProcs.oSettings
                .DigLicense = _LicKey
                .DigLicensedTo = _LicTo
                ' Saving here writes every setting, including the checked database list taken from
                ' the tree.
                .SaveSettings()
                SaveLicense = True
                RaiseEvent LicenseKeySaved()
            End With
        End If
    End Function

End Class
