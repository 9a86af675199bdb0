' Main window of a search tool for SQL Server objects. On load it shows a splash screen, checks
' the license and copies stored values from oSettings into the controls and window geometry. It
' then logs on to fill the database tree and starts an optional online version check. A search
' copies the checkbox choices and the output controls into oDigging and calls DigSQL_SVR directly,
' swapping the search and stop buttons around that call; StopDigging is the flag the stop button
' raises. SaveAppSettings writes the controls back to oSettings before each search, after logon
' and on close. The other handlers print or preview the result text, change its font, and open
' license, language and version dialogs, while two BackgroundWorkers hand their results back
' through ReportProgress.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.ServiceModel

Public Class fMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so its SettingsSaved event reaches oWWWWarning_SettingsSaved, which
    ''' starts the background checks once the user has answered the dialog that CheckVersion opens.
    ''' </summary>
    Private WithEvents oWWWWarning As New SQLDigger.fInternetConnectWarning
    ''' <summary>
    ''' Lookups follow the current UI culture of the calling thread, which is why both New and the
    ''' version worker set that culture before any string is read.
    ''' </summary>
    Dim LocRM As New System.Resources.ResourceManager("SQLDigger.LangStrings", GetType(fMain).Assembly)
    ''' <summary>
    ''' Set from the URL worker, both on its background thread and again in its ProgressChanged
    ''' handler. ShowLicenseForm substitutes a fixed address while it is still empty.
    ''' </summary>
    Private _BuyLicenseURL As String

    ''' <summary>
    ''' False at startup and set to True only by the check-version menu item. The version worker
    ''' passes it to clAppInfo.IsOldVersion.
    ''' </summary>
    Dim IsCheckOnly As Boolean = False
    ''' <summary>
    ''' Carries one version-check result from the worker thread to the UI thread as the
    ''' ReportProgress UserState. IsOldVersion is 0 when current, -1 when a newer version exists, or
    ''' the request-error value; LinkURL is filled only in the -1 case.
    ''' </summary>
    Private Structure structureVersionChecker
        Dim IsOldVersion As Integer
        Dim LinkURL As String
        Dim Linktext As String
    End Structure

    ''' <summary>
    ''' The UI culture is set before InitializeComponent so the designer-created controls load their
    ''' localized resources in the stored language. An empty setting falls back to "en".
    ''' </summary>
    Public Sub New()
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.DoEvents()
        Dim cultureLocale As String = My.Settings.CurrentCultureLocale
        If cultureLocale = "" Then
            cultureLocale = "en"
        End If
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(cultureLocale)
        InitializeComponent()
    End Sub


    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        'btnSearch
        StartDigging()
    End Sub
    ''' <summary>
    ''' The placeholder text is later replaced by the version-check result or cleared by
    ''' MitmCheckVersion_Click.
    ''' </summary>
    Private Sub InitializeStatusBar()
        With StatusMain
            .LinkLabel.Text = "Linklabel"
        End With
    End Sub

    Private Sub WebServiceWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
    End Sub

    Private Sub WebServiceWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
    End Sub

    'Form Laden
    Private Sub fMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failing step is skipped and loading carries on. A failed logon or an unknown font name
        ' therefore leaves the form partly filled instead of aborting, and oSplash.Close at the
        ' end still runs.
        On Error Resume Next
        Dim oSplash As New SQLDigger.fSplash
        oSplash.Show()
        Application.DoEvents()
        InitializeStatusBar()

        ' oSettings must exist before the With block below reads it, and the license must be known
        ' before the checkbox values are applied, because SetLiteChecks consults the license flag.
        oFMain = Me
        oSettings = New clSQLDigSettings
        ' When no pro license is found, this can open the license dialog modally while the splash
        ' screen is still showing.
        CheckLicense(True)

        Application.DoEvents()

        Dim frmWidth As Integer
        Dim frmHeight As Integer
        Dim xPos As Integer
        Dim yPos As Integer
        Dim PrintFont As Font

        ' In lite mode each view, UDF or column checkbox set to True fires SetLiteChecks, so the
        ' order here matters. If all three are stored as checked, ChkViews is cleared by ChkUDF
        ' and ChkUDF is cleared by ChkCol, leaving only ChkCol checked.
        With oSettings
            ' Gives the settings object the tree, so GetSelectedDBs can restore the database
            ' checks after FillDBList has populated it.
            .DBTree = TreeDBNames
            Me.SQL_SVR.Text = .SVR
            Me.ChkViews.Checked = .DigView
            Me.SQL_USR.Text = .USR
            Me.ChkSavePW.Checked = .SavePW
            Me.SQL_PW.Text = .PW
            Me.ChkWinAuthen.Checked = .WinAuth
            Me.ChkSP.Checked = .DigSP
            Me.ChkUDF.Checked = .DigUDF
            Me.CHKTrig.Checked = .DigTrig
            Me.ChkCol.Checked = .DigTBL
            Me.ChkJobs.Checked = .DigJOB
            ChkHideEmptyLists.Checked = .HideEmpty

            frmWidth = .FRM_Width
            frmHeight = .FRM_Height
            xPos = .FRM_X
            yPos = .FRM_Y
            Me.SplitMain.SplitPosition = .FRM_Split_1
            Me.SplitDB.SplitPosition = .FRM_Split_2

            PrintFont = New Font(.PrintFontName, .PrintFontSize)
        End With
        SQLText.Font = PrintFont

        ' A stored width of zero or less keeps the designer size. The height is taken together
        ' with the width and is not checked on its own.
        If frmWidth > 0 Then
            Me.Width = frmWidth
            Me.Height = frmHeight
        End If
        ' Both coordinates must be positive. A stored position such as (0, 120), or a negative X
        ' from a monitor on the left, keeps the default location.
        If xPos > 0 And yPos > 0 Then
            Me.Location = New Point(xPos, yPos)
        End If

        ' Stays hidden until StartDigging makes it visible for the first search.
        TabMain.Visible = False
        ' Must be created before FillDBList, which writes its connection properties.
        oDigging = New clSQLDig

        Application.DoEvents()
        ' Fills the tree first, because the following GetSelectedDBs re-checks stored databases in
        ' it.
        FillDBList()
        oSettings.GetSelectedDBs()
        StatusMain.Panels(0).Text = LocRM.GetString("StatusVersion") & System.Windows.Forms.Application.ProductVersion

        ' When the warning has not been dismissed permanently, this shows a modal dialog before
        ' logon fields are enabled and the splash closes.
        CheckVersion()
        EnableLogon()
        oSplash.Close()
    End Sub

    Private Sub fMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Lets the window close even if saving the settings fails.
        On Error Resume Next
        SaveAppSettings()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub BtnSelectAll_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSelectAll.MouseHover
        ToolTipFRM.SetToolTip(BtnSelectAll, LocRM.GetString("SelectAllBtnTooltip"))
    End Sub

    ''' <summary>
    ''' The first node's state decides for all nodes: its checked state is flipped and every node
    ''' copies the result. With mixed checks and the first node checked, every node ends unchecked.
    ''' An empty tree does nothing.
    ''' </summary>
    Private Sub BtnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectAll.Click
        Dim SelectAll As Boolean
        Dim NodeDB As TreeNode

        For Each NodeDB In TreeDBNames.Nodes
            If NodeDB.Index = 0 Then
                SelectAll = Not NodeDB.Checked
            End If
            NodeDB.Checked = SelectAll
        Next
    End Sub

    Private Sub ChkWinAuthen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkWinAuthen.CheckedChanged
        EnableLogon()
    End Sub

    ''' <summary>
    ''' With Windows authentication the user, password and save-password fields are disabled, since
    ''' those values are not needed.
    ''' </summary>
    Private Sub EnableLogon()
        SQL_USR.Enabled = Not ChkWinAuthen.Checked
        SQL_PW.Enabled = Not ChkWinAuthen.Checked
        ChkSavePW.Enabled = Not ChkWinAuthen.Checked
    End Sub

    ''' <summary>
    ''' Runs only with a server name and either Windows authentication or a non-empty user;
    ''' otherwise the tree stays as it was. An empty password is accepted, and database names are
    ''' read only after LogonToServer returns True.
    ''' </summary>
    Private Sub FillDBList()
        If (SQL_SVR.Text <> "") AndAlso ((ChkWinAuthen.Checked = True) Or (SQL_USR.Text <> "")) Then
            With oDigging
                .DigTreeView = TreeDBNames
                .SVRName = SQL_SVR.Text
                .WindowsAuth = ChkWinAuthen.Checked
                .USR = SQL_USR.Text
                .USR_PW = SQL_PW.Text
                'Hier kann der Logon Usereingriff nötig wird
                If .LogonToServer = True Then .GetDBNames()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Enter in the search box starts the same search as the search button.
    ''' </summary>
    Private Sub SearchTxt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchTxt.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                StartDigging()
        End Select
    End Sub

    ''' <summary>
    ''' The search runs on the UI thread, so the buttons and progress bar are restored after the
    ''' With block only once DigSQL_SVR returns. Settings are saved first, so the options used for a
    ''' search persist even if it fails.
    ''' </summary>
    Private Sub StartDigging()
        Dim TabPageCollection As New clSQLDigTabLst
        'put cancel variables to original state
        StopDigging = False
        ' Whitespace-only text counts as empty and returns before anything is saved or the UI is
        ' changed. The stop flag has already been reset.
        If Trim(SearchTxt.Text) = "" Then Exit Sub

        'SaveSettings
        SaveAppSettings()
        SQLText.Text = ""
        'make tabpages of controls on the tabpage
        TabPageCollection.TabPagesRemoveAll(TabMain)

        TabMain.Visible = True
        Prog_V.Visible = True
        SQLText.Visible = False
        BtnSearch.Visible = False
        BtnStopDigging.Visible = True

        'Start the Digging process
        With oDigging
            .DigText = SearchTxt.Text
            .DigForView = ChkViews.Checked
            .DigForSP = ChkSP.Checked
            .DigForUDF = ChkUDF.Checked
            .DigForTrigger = CHKTrig.Checked
            .DigForTBL = ChkCol.Checked
            .DigForJOB = ChkJobs.Checked
            ' The result tabs, image list, progress bar, tree and SQL box are handed over so the
            ' digging object writes its results straight into these controls.
            .DigTabCTRL = TabMain
            .DigIMGList = ListImages
            .DigProgBar = Prog_V
            .DigTreeView = TreeDBNames
            .DigSQLBox = SQLText
            .DigHideEmptyList = Me.ChkHideEmptyLists.Checked
            .DigSQL_SVR()
        End With
        Prog_V.Visible = False
        SQLText.Visible = True
        BtnSearch.Visible = True
        BtnStopDigging.Visible = False
    End Sub

    ''' <summary>
    ''' Saving after logon persists the server and user even when no search follows.
    ''' </summary>
    Private Sub BtnLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLogon.Click
        FillDBList()
        SaveAppSettings()
    End Sub


    ''' <summary>
    ''' Each ListView on every tab flips its own view between Details and List, so lists that were
    ''' already in different views stay different. The type is matched by its full name, so a
    ''' subclass of ListView is not toggled.
    ''' </summary>
    Private Sub BtnChangeview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChangeview.Click
        Dim SQLTab As TabPage
        Dim Tabcontrol As Control
        Dim SQLListView As ListView

        For Each SQLTab In Me.TabMain.TabPages
            For Each Tabcontrol In SQLTab.Controls
                If Tabcontrol.GetType.ToString.Equals("System.Windows.Forms.ListView") Then
                    SQLListView = Tabcontrol
                    If SQLListView.View = System.Windows.Forms.View.Details Then
                        SQLListView.View = System.Windows.Forms.View.List
                    Else
                        SQLListView.View = System.Windows.Forms.View.Details
                    End If
                End If
            Next Tabcontrol
        Next SQLTab
    End Sub


    Private Sub BtnChangeview_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnChangeview.MouseHover
        ToolTipFRM.SetToolTip(BtnChangeview, LocRM.GetString("ChangeViewBtnTooltip"))
    End Sub

    Private Sub ChkHideEmptyLists_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkHideEmptyLists.MouseHover
        ToolTipFRM.SetToolTip(ChkHideEmptyLists, LocRM.GetString("HideEmptyListsTooltip"))
    End Sub

    ''' <summary>
    ''' Mirrors the loading in fMain_Load. PW is copied whatever ChkSavePW says, and the flag is
    ''' stored alongside it. The font's bold flag is saved here, while loading rebuilds the font
    ''' from name and size only.
    ''' </summary>
    Private Sub SaveAppSettings()

        With oSettings
            .SVR = Me.SQL_SVR.Text
            .DigView = Me.ChkViews.Checked
            .USR = Me.SQL_USR.Text
            .SavePW = Me.ChkSavePW.Checked
            .PW = Me.SQL_PW.Text
            .WinAuth = Me.ChkWinAuthen.Checked
            .DigSP = Me.ChkSP.Checked
            .DigUDF = Me.ChkUDF.Checked
            .DigTrig = Me.CHKTrig.Checked
            .DigTBL = Me.ChkCol.Checked
            .DigJOB = Me.ChkJobs.Checked
            .HideEmpty = Me.ChkHideEmptyLists.Checked

            .FRM_Width = Me.Width
            .FRM_Height = Me.Height
            .FRM_X = Me.Left
            .FRM_Y = Me.Top
            .FRM_Split_1 = Me.SplitMain.SplitPosition
            .FRM_Split_2 = Me.SplitDB.SplitPosition

            .PrintFontName = SQLText.Font.Name
            .PrintFontSize = SQLText.Font.Size
            .PrintFontBold = SQLText.Font.Bold

            .SaveSettings()
        End With
    End Sub

    Private Sub ListView1_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        e.UseDefaultCursors = False
        If (e.Effect And DragDropEffects.Move) = DragDropEffects.Move Then
            Cursor.Current = New Cursor(Me.Icon.Handle)
        Else
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' intCurrentChar is Static, so it survives between PrintPage calls and marks where the next
    ''' page starts. It is reset to 0 after the last page, so a later print or preview starts again
    ''' at the beginning. Example: with 5000 characters and 1800 fitting per page, it goes to 1800
    ''' and then 3600, and the third page prints the last 1400 and resets it. Mid is 1-based, hence
    ''' the +1.
    ''' </summary>
    Private Sub PrintSQLTxt_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintSQLTxt.PrintPage
        Static intCurrentChar As Int32
        Try
            Dim m_Font As Font = New Font(SQLText.Font.Name, SQLText.Font.Size)
            Dim intPrintAreaHeight, intPrintAreaWidth, marginLeft, marginTop, intTmp As Int32
            With PrintSQLTxt.DefaultPageSettings
                ' The printable area is the paper size minus the margins. In landscape, width and
                ' height are swapped so the text fills the rotated page.
                intPrintAreaHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
                intPrintAreaWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
                marginLeft = .Margins.Left
                marginTop = .Margins.Top
            End With
            If PrintSQLTxt.DefaultPageSettings.Landscape Then
                intTmp = intPrintAreaHeight
                intPrintAreaHeight = intPrintAreaWidth
                intPrintAreaWidth = intTmp
            End If

            Dim intLineCount As Int32 = intPrintAreaHeight / m_Font.Height
            Dim m_RectangleF As RectangleF = New RectangleF(marginLeft, marginTop, intPrintAreaWidth, intPrintAreaHeight)
            ' LineLimit lays out only whole lines. A line that would be cut off at the bottom is
            ' left out of intCharsFitted and starts the next page.
            Dim m_sf As StringFormat = New StringFormat(StringFormatFlags.LineLimit)
            Dim intCharsFitted As Int32, intLinesFilled As Int32
            e.Graphics.MeasureString _
                (Mid(SQLText.Text, intCurrentChar + 1), m_Font, _
                New SizeF(intPrintAreaWidth, intPrintAreaHeight), _
                m_sf, intCharsFitted, intLinesFilled)
            e.Graphics.DrawString(Mid(SQLText.Text, intCurrentChar + 1), m_Font, Brushes.Black, m_RectangleF, m_sf)
            m_Font.Dispose()
            m_sf.Dispose()
            intCurrentChar = intCurrentChar + intCharsFitted
            If intCurrentChar < SQLText.Text.Length Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                intCurrentChar = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is printed when the SQL box is empty.
    ''' </summary>
    Private Sub CitmPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CitmPrint.Click
        Try
            If Not SQLText.Text = "" Then
                Me.PrintSQLTxt.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The preview is sized and placed over the main window. It runs PrintPage through to the last
    ''' page, which also resets the shared page counter.
    ''' </summary>
    Private Sub CitmPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CitmPreview.Click
        Try
            Dim docController As PrintController = Me.PrintSQLTxt.PrintController
            With Me.PrintPreviewDialog
                .Size = Me.Size
                .Location = Me.Location
                .Text = "SQL Digger"
                .ShowDialog()
            End With
            ' Mono's preview leaves its own controller on the document, where .NET puts the
            ' document's own back; without this a print after a preview only previews again.
            Me.PrintSQLTxt.PrintController = docController
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The changed settings are kept only on OK. PrintPage reads paper size, margins and
    ''' orientation from DefaultPageSettings.
    ''' </summary>
    Private Sub CitmPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CitmPageSetup.Click
        With Me.PageSetupDialog
            .PageSettings = Me.PrintSQLTxt.DefaultPageSettings
        End With
        Try
            If (PageSetupDialog.ShowDialog() = DialogResult.OK) Then
                Me.PrintSQLTxt.DefaultPageSettings = PageSetupDialog.PageSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The chosen font also becomes the print font, because PrintPage builds its font from
    ''' SQLText.Font, and it is saved by SaveAppSettings. FormatDigText is called again after the
    ''' font changes.
    ''' </summary>
    Private Sub CitmFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CitmFont.Click
        With Me.FontDialog
            .Font = SQLText.Font
        End With
        Try
            If (Me.FontDialog.ShowDialog() = DialogResult.OK) Then
                SQLText.Font = FontDialog.Font
                oDigging.FormatDigText()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub MitmFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitmFont.Click
        With Me.FontDialog
            .Font = SQLText.Font
        End With
        Try
            If (FontDialog.ShowDialog() = DialogResult.OK) Then
                'Optional:
                SQLText.Font = FontDialog.Font
                ' oDigging is created in fMain_Load; this check skips the reformatting if it does
                ' not exist yet.
                If Not oDigging Is Nothing Then
                    oDigging.FormatDigText()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub MitmPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitmPreview.Click
        Try
            Dim docController As PrintController = Me.PrintSQLTxt.PrintController
            Me.PrintPreviewDialog.ShowDialog()
            ' Mono leaves the preview's controller on the document (see CitmPreview_Click).
            Me.PrintSQLTxt.PrintController = docController
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub MitmPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitmPrint.Click
        Try
            If Not SQLText.Text = "" Then
                Me.PrintSQLTxt.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub MitmPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitmPageSetup.Click
        'Here we set the Dialog-properties (for example the PrintDocument) 
        With Me.PageSetupDialog
            .PageSettings = Me.PrintSQLTxt.DefaultPageSettings
        End With

        Try
            If (PageSetupDialog.ShowDialog() = DialogResult.OK) Then
                Me.PrintSQLTxt.DefaultPageSettings = Me.PageSetupDialog.PageSettings
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SQLText_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SQLText.SelectionChanged
        'Hier wird die aktuelle Zeile in der Statusleiste ausgegeben
        Try
            ' GetLineFromCharIndex counts from 0, so the caret on the third line gives 2 and the
            ' panel shows 3. The integer is converted to the panel text implicitly.
            StatusMain.Panels(1).Text = SQLText.GetLineFromCharIndex(SQLText.SelectionStart) + 1
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub MitmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitmClose.Click
        'Hier wird das Fenster geschlossen
        Me.Close()
    End Sub

    ''' <summary>
    ''' The flag is stored in _IsProVersion for SetLiteChecks. Lite mode disables and unchecks the
    ''' trigger, stored-procedure and job options and shows the lite labels; pro mode enables them
    ''' again. RT_PRO is True, so the ElseIf branch is taken for every True argument.
    ''' </summary>
    Private Sub SetFlavor(ByVal IsProVersion As Boolean)
        Const RT_PRO As Boolean = True
        'überschreibt das Lizenzdokument ausser der Pro-Schlüssel geladen werden kann
        'workaround gefunden durch const, wenn const auf pro, dann geht package als pro digger,
        'da die vars dann in der pro-if-routine hängenbleiben

        _IsProVersion = IsProVersion
        If Not IsProVersion Then
            'Verkrüppeln der LITE-Version
            CHKTrig.Enabled() = False
            ChkJobs.Enabled() = False
            ChkSP.Enabled() = False
            StatusMain.Panels(2).Text = LocRM.GetString("VersionLITE")
            lblFreeSPs.Visible = True
            lblFreeJobs.Visible = True
            lblFreeTriggers.Visible = True
            CHKTrig.Checked() = False
            ChkSP.Checked() = False
            ChkJobs.Checked() = False
        ElseIf IsProVersion = RT_PRO Then
            'Einschalten
            CHKTrig.Enabled() = True
            ChkJobs.Enabled() = True
            ChkSP.Enabled() = True
            StatusMain.Panels(2).Text = LocRM.GetString("VersionPRO")
            lblFreeSPs.Visible = False
            lblFreeJobs.Visible = False
            lblFreeTriggers.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only raises the shared flag and hides the bar. The search and stop buttons are swapped back
    ''' by StartDigging once DigSQL_SVR returns.
    ''' </summary>
    Private Sub BtnStopDigging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStopDigging.Click
        StopDigging = True
        Prog_V.Value = 0
        Prog_V.Visible = False
    End Sub

    ''' <summary>
    ''' Only license type 1 gives the pro flavor; 0, 2 and any other value give lite. The license
    ''' form is shown for lite only when ShowForm is True, which fMain_Load passes.
    ''' </summary>
    Public Sub CheckLicense(ByVal ShowForm As Boolean)
        'TestLizenz
        Dim oLic As New clSQLDigLicense
        With oLic
            .GetLicenseType()

            'IsPro = 0: No license file found //lite license
            'IsPro = 1: IsPro = valid pro license
            'IsPro = 2: IsPro = license file found, but no valid license for this software
            Select Case .LicType
                Case 1
                    SetFlavor(True)
                Case Else
                    SetFlavor(False)
                    If ShowForm Then ShowLicenseForm()
            End Select
        End With
    End Sub

    Private Sub MitmLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitmLicense.Click
        ShowLicenseForm()
    End Sub

    ''' <summary>
    ''' Falls back to a fixed address when the URL worker has not delivered a value yet or delivered
    ''' an empty one. The dialog is modal and owned by this form.
    ''' </summary>
    Private Sub ShowLicenseForm()
        Dim oLicenseForm As New fLicense
        If _BuyLicenseURL = "" Then
            _BuyLicenseURL = ("http://www.productsite.example")
        End If
        oLicenseForm.BuyLicenseURL = _BuyLicenseURL
        oLicenseForm.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' The lite rule is applied only when a box becomes checked. Clearing the other boxes raises
    ''' these handlers again with Checked False, so the calls do not loop.
    ''' </summary>
    Private Sub ChkViews_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkViews.CheckedChanged
        If sender.checked = True Then SetLiteChecks(enumLiteObjectCheckbox.VIEW)
    End Sub
    Private Sub ChkCol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCol.CheckedChanged
        If sender.checked = True Then SetLiteChecks(enumLiteObjectCheckbox.COL)
    End Sub
    Private Sub ChkUDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkUDF.CheckedChanged
        If sender.checked = True Then SetLiteChecks(enumLiteObjectCheckbox.UDF)
    End Sub
    ''' <summary>
    ''' In lite mode at most one of views, columns and UDFs stays checked. With views checked,
    ''' checking UDF clears views and columns. Pro mode changes nothing. The return value is always
    ''' 0.
    ''' </summary>
    Private Function SetLiteChecks(ByVal LiteObjectCheckbox As enumLiteObjectCheckbox) As Int32
        Dim RetVal As Int32 = 0
        Try
            'If LITE:
            If _IsProVersion = False Then
                Select Case LiteObjectCheckbox
                    Case enumLiteObjectCheckbox.VIEW
                        ChkCol.Checked = False
                        ChkUDF.Checked = False
                    Case enumLiteObjectCheckbox.COL
                        ChkViews.Checked = False
                        ChkUDF.Checked = False
                    Case enumLiteObjectCheckbox.UDF
                        ChkViews.Checked = False
                        ChkCol.Checked = False
                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return RetVal
    End Function
    ''' <summary>
    ''' Identifies which of the three lite-limited checkboxes was just checked.
    ''' </summary>
    Private Enum enumLiteObjectCheckbox
        VIEW = 1
        COL = 2
        UDF = 3
    End Enum

    ''' <summary>
    ''' Sets the check-only flag and clears the status link before the version form opens modally.
    ''' </summary>
    Private Sub MitmCheckVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitmCheckVersion.Click
        IsCheckOnly = True
        StatusMain.LinkLabel.Text = ""
        Application.DoEvents()
        Dim oCheckVersionForm As New fCheckVersion
        oCheckVersionForm.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' This runs on a thread-pool thread, which does not take on the culture set on the UI thread
    ''' in New, so it is set again here so that LocRM returns strings in the chosen language.
    ''' </summary>
    Private Sub BGrndWCheckVersion_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGrndWCheckVersion.DoWork
        Dim cultureLocale As String = My.Settings.CurrentCultureLocale
        If cultureLocale = "" Then
            cultureLocale = "en"
        End If
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(cultureLocale)

        Dim wwwResult As New structureVersionChecker

        Dim clAPPInfos = New SQLDigger.clAppInfo
        wwwResult.IsOldVersion = clAPPInfos.IsOldVersion(IsCheckOnly)
        ' Values other than 0, -1 and the request-error value leave Linktext empty, so the status
        ' bar then shows no text.
        Select Case wwwResult.IsOldVersion
            Case 0
                wwwResult.Linktext = LocRM.GetString("VersionCheckOK") & System.Windows.Forms.Application.ProductVersion & ")"
            Case -1
                wwwResult.LinkURL = clAPPInfos.GetDownloadURL
                wwwResult.Linktext = LocRM.GetString("VersionCheckNewVersion")
            Case GenProcs.enumAppInfoVersion.ERROR_WHILE_REQUESTING
                wwwResult.Linktext = LocRM.GetString("VersionCheckNoInternet")
        End Select
        ' The result is handed over through ReportProgress, so the status bar is updated in
        ' ProgressChanged on the UI thread rather than from this worker.
        Me.BGrndWCheckVersion.ReportProgress(0, wwwResult)

    End Sub

    ''' <summary>
    ''' For a newer version, the text is the message followed by the URL, and the link covers only
    ''' the URL part. With a 20-character message and a 30-character URL, the link starts at 20 with
    ''' length 30. Every other case shows plain black text and disables the label.
    ''' </summary>
    Private Sub BGrndWCheckVersion_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGrndWCheckVersion.ProgressChanged
        Dim results As structureVersionChecker

        results = CType(e.UserState, structureVersionChecker)

        With StatusMain.LinkLabel
            Select Case results.IsOldVersion
                Case -1
                    .Text = results.Linktext & results.LinkURL
                    .Links.Add(Len(results.Linktext), Len(results.LinkURL), results.LinkURL)
                    .LinkBehavior = LinkBehavior.HoverUnderline
                    .LinkColor = Color.Blue
                    .VisitedLinkColor = Color.Blue
                Case 0
                    .Text = results.Linktext
                    .LinkBehavior = LinkBehavior.NeverUnderline
                    .LinkColor = Color.Black
                    .Enabled = False
                Case Else
                    .Text = results.Linktext
                    .LinkBehavior = LinkBehavior.NeverUnderline
                    .LinkColor = Color.Black
                    .Enabled = False
            End Select
        End With
    End Sub
    ''' <summary>
    ''' The value is written on the worker thread and then delivered again through ProgressChanged,
    ''' where an empty result is replaced by the fixed address.
    ''' </summary>
    Private Sub BGrndWCheckURL_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGrndWCheckURL.DoWork
        Dim clAPPInfos = New SQLDigger.clAppInfo
        _BuyLicenseURL = clAPPInfos.GetBuyLicenseURL
        Me.BGrndWCheckURL.ReportProgress(0, _BuyLicenseURL)
    End Sub

    Private Sub BGrndWCheckURL_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGrndWCheckURL.ProgressChanged
        _BuyLicenseURL = e.UserState
        If _BuyLicenseURL = "" Then
            _BuyLicenseURL = ("http://www.productsite.example")
        End If
    End Sub

    ''' <summary>
    ''' The language form is shown before the main window closes. Closing goes through
    ''' fMain_Closing, so the current settings are saved.
    ''' </summary>
    Private Sub MitmLanguage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitmLanguage.Click
        Dim oFLanguage As New fLanguage
        oFLanguage.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' When the user has chosen not to see the warning, the two workers start only if internet
    ''' access is allowed. Otherwise the warning dialog opens on every start, and its SettingsSaved
    ''' event starts the workers. The two workers run independently of each other.
    ''' </summary>
    Private Sub CheckVersion()
        If My.Settings.wwwConnectWarningDontShow = True Then
            If My.Settings.wwwConnectAllow = True Then
                With BGrndWCheckVersion
                    .WorkerReportsProgress = True
                    .WorkerSupportsCancellation = False
                    .RunWorkerAsync()
                End With
                With BGrndWCheckURL
                    .WorkerReportsProgress = True
                    .WorkerSupportsCancellation = False
                    .RunWorkerAsync()
                End With
            End If
        Else
            oWWWWarning.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' The workers are started here only when CheckVersion showed the dialog instead of starting
    ''' them itself, so within one load they are not started twice; RunWorkerAsync would throw on a
    ''' worker that is still busy.
    ''' </summary>
    Private Sub oWWWWarning_SettingsSaved() Handles oWWWWarning.SettingsSaved
        If My.Settings.wwwConnectAllow = True Then
            With BGrndWCheckVersion
                .WorkerReportsProgress = True
                .WorkerSupportsCancellation = False
                .RunWorkerAsync()
            End With
            With BGrndWCheckURL
                .WorkerReportsProgress = True
                .WorkerSupportsCancellation = False
                .RunWorkerAsync()
            End With
        End If
    End Sub
End Class
