Option Strict On
Option Explicit On 

Imports System
Imports System.Globalization
Imports System.Threading

Public Class fCheckVersion
    'This function is just used for our version check warning form
    Dim LocRM As New System.Resources.ResourceManager("SQLDigger.LangStrings", GetType(fCheckVersion).Assembly)

    ''' <summary>
    ''' IsOldVersion holds the code from IsOldVersion: 0 means current, -1 means a newer release
    ''' exists, 2 means the check failed. Any other code leaves Linktext empty and is shown as a
    ''' failure.
    ''' </summary>
    Private Structure structureVersionChecker
        Public IsOldVersion As Integer
        Public LinkURL As String
        Public Linktext As String
    End Structure
    Private WithEvents oWWWWarning As New fInternetConnectWarning
    Public Sub New()
        InitializeComponent()
    End Sub
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
    Private Sub fCheckVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'First time launch so start the check
        CheckVersion()
    End Sub
    Private Sub BGrndWCheckVersion_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGrndWCheckVersion.DoWork
        Dim oVersionCheckResult As New structureVersionChecker
        'Load the setting of the current culture to configure the Messagebox correctly
        Dim CurrentCultureLocale As String = My.Settings.CurrentCultureLocale
        'When the version check is started the first time the settings are not filled
        If CurrentCultureLocale = "" Then CurrentCultureLocale = "en"
        ' The worker thread reads resource strings with its own UI culture, so this is set here to
        ' match the saved locale.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(CurrentCultureLocale)

        Dim oAppInfo As New clAppInfo
        Dim IsOldVer As Integer
        IsOldVer = oAppInfo.IsOldVersion(True)
        oVersionCheckResult.IsOldVersion = IsOldVer
        Select Case IsOldVer
            Case 0
                oVersionCheckResult.Linktext = LocRM.GetString("VersionCheckOK") & Application.ProductVersion & ")"
            Case -1
                oVersionCheckResult.LinkURL = oAppInfo.GetDownloadURL()
                oVersionCheckResult.Linktext = LocRM.GetString("VersionCheckNewVersion")
            Case GenProcs.enumAppInfoVersion.ERROR_WHILE_REQUESTING
                oVersionCheckResult.Linktext = LocRM.GetString("VersionCheckNoInternet")
        End Select
        'Check if the new version must be downloaded 
        BGrndWCheckVersion.ReportProgress(0, oVersionCheckResult)
    End Sub


    Private Sub BGrndWCheckVersion_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGrndWCheckVersion.ProgressChanged
        Dim Result As structureVersionChecker = CType(e.UserState, structureVersionChecker)
        With Me.lblCheckVersion
            Select Case Result.IsOldVersion
                Case -1
                    'Notice the customer its using an older version
                    .Text = Result.Linktext & Result.LinkURL
                    ' The link starts right after the message text. Example: a 20-character
                    ' Linktext and a 30-character URL give a link over characters 20 to 49.
                    .Links.Add(Len(Result.Linktext), Len(Result.LinkURL), Result.LinkURL)
                    .LinkBehavior = Windows.Forms.LinkBehavior.HoverUnderline
                    .LinkColor = Color.Blue
                    .VisitedLinkColor = Color.Blue
                    Me.lblCheckVersionTtl.Text = LocRM.GetString("VersionCheckSuccess")
                Case 0
                    'No new version available
                    Me.lblCheckVersionTtl.Text = LocRM.GetString("VersionCheckSuccess")
                    .Text = Result.Linktext
                    .LinkBehavior = Windows.Forms.LinkBehavior.NeverUnderline
                    .LinkColor = Color.Black
                    ' A disabled label draws in the grey DisabledLinkColor set in the designer, so
                    ' the text is not clickable.
                    .Enabled = False
                Case Else
                    'In case there is no connection to the internet
                    Me.lblCheckVersionTtl.Text = LocRM.GetString("VersionCheckFailure")
                    .Text = Result.Linktext
                    .LinkBehavior = Windows.Forms.LinkBehavior.NeverUnderline
                    .LinkColor = Color.Black
                    .Enabled = False
            End Select
        End With
    End Sub
    ''' <summary>
    ''' The warning flag being set means the user already answered. Otherwise the modal warning asks
    ''' first, and its SettingsSaved event starts the check.
    ''' </summary>
    Private Sub CheckVersion()
        'Show warning when the settings are not found yet
        If My.Settings.wwwConnectWarningDontShow Then
            'Do only the check when its allowed in my settings
            If My.Settings.wwwConnectAllow Then
                'Check if the new version must be downloaded
                With BGrndWCheckVersion
                    .WorkerReportsProgress = True
                    .WorkerSupportsCancellation = False
                    ' RunWorkerAsync throws if the worker is already busy.
                    .RunWorkerAsync()
                End With
            End If
        Else
            'Show the warning dialog box
            oWWWWarning.ShowDialog(Me)
        End If
    End Sub
#Region "Warning message after a new installation"
    Private Sub oWWWWarning_SettingsSaved() Handles oWWWWarning.SettingsSaved
        'Do only the check when its allowed in my settings
        If My.Settings.wwwConnectAllow Then
            'Check if the new version must be downloaded
            With BGrndWCheckVersion
                .WorkerReportsProgress = True
                .WorkerSupportsCancellation = False
                .RunWorkerAsync()
            End With
        End If
    End Sub
    Private Sub chkShowWarning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowWarning.CheckedChanged
    End Sub
    Private Sub chkShowWarning_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowWarning.CheckStateChanged
        ' Turning the warning back on also withdraws permission, so no check runs until the user
        ' answers the warning again.
        If chkShowWarning.Checked = False Then
            chkAllow.Checked = False
        End If
    End Sub
#End Region
End Class
