' Shows the license status dialog and lets the user enter, validate or clear a license key. On
' load, GetLicenseType points the buy link at BuyLicenseURL (or a default site), asks a fresh
' clSQLDigLicense for its LicType and shows either the licensed box, filled from oSettings, or the
' unlicensed entry box. Validating and clearing both tell the owning fMain to recheck its license,
' so the dialog expects an fMain as its owner.
Imports System.Globalization.CultureInfo
Imports System.Threading.Thread
Imports System.Resources

Public Class fLicense

    ''' <summary>
    ''' Localized messages come from the LangStrings resources of this assembly, resolved against
    ''' the UI culture chosen in the constructor.
    ''' </summary>
    Dim LocRM As New  _
    ResourceManager("SQLDigger.LangStrings", GetType(fLicense).Assembly)
    Dim _BuyLicenseURL As String = ""

    Public Sub New()
        Dim cultureLocale As String = My.Settings.CurrentCultureLocale

        ' An empty saved locale falls back to "en".
        If cultureLocale = "" Then
            cultureLocale = "en"
        End If

        ' The culture is set before InitializeComponent so that the designer's localized resources
        ' load in that language.
        CurrentThread.CurrentUICulture = New _
        System.Globalization.CultureInfo(cultureLocale)
        InitializeComponent()

    End Sub

    Public Property BuyLicenseURL() As String
        Get
            Return _BuyLicenseURL
        End Get
        Set(ByVal value As String)
            _BuyLicenseURL = value
        End Set
    End Property

    Private Sub fLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetLicenseType()
    End Sub

    Private Sub GetLicenseType()
        ' A caller sets BuyLicenseURL before the form loads; if it was left empty, the default
        ' site is used.
        If _BuyLicenseURL = "" Then
            _BuyLicenseURL = "http://www.dbtool.example"
        End If
        ' Initialize the LinkArea of the LinkLabel control
        With lblbuyLicense
            .Links.Clear()
            ' One link covers the whole label text and carries the URL as its LinkData, which the
            ' click handler opens.
            .Links.Add(0, Len(lblbuyLicense.Text), _BuyLicenseURL)
            ' Assign a blue color to use LinkBehavior property
            .LinkColor = System.Drawing.Color.Blue
            ' The visited color matches the normal color, so the link stays blue after it is
            ' clicked.
            .VisitedLinkColor = System.Drawing.Color.Blue
        End With
        Lnktooltip.SetToolTip(lblbuyLicense, _BuyLicenseURL)

        oLic = New clSQLDigLicense
        oLic.GetLicenseType()

        ' A LicType other than 0 or 1 matches neither case and leaves the boxes as they already
        ' are.
        Select Case oLic.LicType
            Case 0 ' license not found or no key
                BoxLicensed.Visible = False
                BoxUnlicensed.Visible = True
                TxtNewLicKey.Enabled = True
                TxtNewName.Enabled = True
                BtnValidate.Enabled = True
            Case 1 'valid license key self hosted
                BoxUnlicensed.Visible = False
                BoxLicensed.Visible = True
                TxtName.Text = oSettings.DigLicensedTo
                TxtLicKey.Text = oSettings.DigLicense
                TxtNewLicKey.Enabled = False
                TxtNewName.Enabled = False
                BtnValidate.Enabled = False
                BoxLicensed.Visible = True
        End Select

    End Sub

    Private Sub BtnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnValidate.Click

        oLic = New clSQLDigLicense
        With oLic
            If Not .SaveLicense(TxtNewLicKey.Text, TxtNewName.Text) Then
                ' On failure, Yes closes the dialog, while No, the default button, keeps it open
                ' for another attempt.
                If MessageBox.Show(.ErrorMSG & vbNewLine & LocRM.GetString("LicenseRegFailure"), LocRM.GetString("LicenseRegFailureTTL"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    Me.Close()
                End If
            Else
                MessageBox.Show(LocRM.GetString("LicenseRegSuccess"), LocRM.GetString("LicenceRegSuccessTTL"))
                Dim frmm As fMain = CType(Me.Owner, fMain)
                ' Passing False to CheckLicense lets the main form refresh its license state after
                ' the new key is saved.
                frmm.CheckLicense(False)
                Me.Close()
            End If
        End With

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub lblbuyLicense_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblbuyLicense.LinkClicked
        Try

            Dim i As Integer = lblbuyLicense.Links.IndexOf(e.Link)
            lblbuyLicense.Links(i).Visited = True
            Dim lnk As String
            lnk = CStr(e.Link.LinkData)
            ' Only link data starting with "www" or "http" is launched, and any exception from the
            ' lookup or launch is swallowed.
            If Not lnk Is Nothing AndAlso (lnk.StartsWith("www") Or lnk.StartsWith("http")) Then
                System.Diagnostics.Process.Start(lnk)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BtnClearLicenseData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearLicenseData.Click
        ' The empty key and name are persisted before the owner rechecks, so the main form sees
        ' the cleared license.
        oSettings.DigLicense = ""
        oSettings.DigLicensedTo = ""
        oSettings.SaveSettings()
        BtnClose.Focus()
        Dim frmm As fMain = CType(Me.Owner, fMain)
        frmm.CheckLicense(False)
        ' Rerunning GetLicenseType rebuilds the link and switches the dialog to the unlicensed
        ' view.
        GetLicenseType()
    End Sub
End Class
