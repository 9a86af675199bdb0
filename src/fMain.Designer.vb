<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class fMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SQL_SVR As System.Windows.Forms.TextBox
    Friend WithEvents LblSQLServer As System.Windows.Forms.Label
    Friend WithEvents LblDigFor As System.Windows.Forms.Label
    Friend WithEvents BtnSearch As System.Windows.Forms.Button
    Friend WithEvents SearchTxt As System.Windows.Forms.TextBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents ListImages As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PanFull As System.Windows.Forms.Panel
    Friend WithEvents PanInsideBottom As System.Windows.Forms.Panel
    Friend WithEvents Prog_V As System.Windows.Forms.ProgressBar
    Friend WithEvents SQLText As System.Windows.Forms.RichTextBox
    Friend WithEvents SplitMain As System.Windows.Forms.Splitter
    Friend WithEvents PanInsideTop As System.Windows.Forms.Panel
    Friend WithEvents GroupboxSearchObjects As System.Windows.Forms.GroupBox
    Friend WithEvents TreeDBNames As System.Windows.Forms.TreeView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BtnSelectAll As System.Windows.Forms.Button
    Friend WithEvents ToolTipFRM As System.Windows.Forms.ToolTip
    Friend WithEvents ChkWinAuthen As System.Windows.Forms.CheckBox
    Friend WithEvents SQL_PW As System.Windows.Forms.TextBox
    Friend WithEvents SQL_USR As System.Windows.Forms.TextBox
    Friend WithEvents LblPW As System.Windows.Forms.Label
    Friend WithEvents LblUser As System.Windows.Forms.Label
    Friend WithEvents ChkSavePW As System.Windows.Forms.CheckBox
    Friend WithEvents LblHelp_1 As System.Windows.Forms.Label
    Friend WithEvents TabMain As System.Windows.Forms.TabControl
    Friend WithEvents ChkViews As System.Windows.Forms.CheckBox
    Friend WithEvents ChkUDF As System.Windows.Forms.CheckBox
    Friend WithEvents LblSelObjects As System.Windows.Forms.Label
    Friend WithEvents ChkSP As System.Windows.Forms.CheckBox
    Friend WithEvents CHKTrig As System.Windows.Forms.CheckBox
    Friend WithEvents SplitDB As System.Windows.Forms.Splitter
    Friend WithEvents BtnLogon As System.Windows.Forms.Button
    Friend WithEvents BtnChangeview As System.Windows.Forms.PictureBox
    Friend WithEvents ChkHideEmptyLists As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintSQLTxt As System.Drawing.Printing.PrintDocument
    Friend WithEvents MnuPrintSQL As System.Windows.Forms.ContextMenu
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents MnuFile As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents CitmFont As System.Windows.Forms.MenuItem
    Friend WithEvents CitmPreview As System.Windows.Forms.MenuItem
    Friend WithEvents CitmPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents CitmPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MitmFont As System.Windows.Forms.MenuItem
    Friend WithEvents MitmPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents MitmPreview As System.Windows.Forms.MenuItem
    Friend WithEvents MitmPrint As System.Windows.Forms.MenuItem
    Friend WithEvents MitmClose As System.Windows.Forms.MenuItem
    Friend WithEvents StatusMain As SQLDigger.clStatusBarLinkedLabel
    Friend WithEvents CurrentVersion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents VersionControl As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Flavor As System.Windows.Forms.StatusBarPanel
    Friend WithEvents BtnStopDigging As System.Windows.Forms.Button
    Friend WithEvents ToolTipVersion As System.Windows.Forms.ToolTip
    Friend WithEvents lblFreeSPs As System.Windows.Forms.Label
    Friend WithEvents lblFreeTriggers As System.Windows.Forms.Label
    Friend WithEvents lblFreeJobs As System.Windows.Forms.Label
    Friend WithEvents MitmLicense As System.Windows.Forms.MenuItem
    Friend WithEvents MitmCheckVersion As System.Windows.Forms.MenuItem
    Friend WithEvents BGrndWCheckVersion As System.ComponentModel.BackgroundWorker
    Friend WithEvents BGrndWCheckURL As System.ComponentModel.BackgroundWorker
    Friend WithEvents MitmLanguage As System.Windows.Forms.MenuItem
    Friend WithEvents LineNr As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ChkCol As System.Windows.Forms.CheckBox
    Friend WithEvents ChkJobs As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.BtnLogon = New System.Windows.Forms.Button
        Me.SQL_PW = New System.Windows.Forms.TextBox
        Me.SQL_USR = New System.Windows.Forms.TextBox
        Me.LblPW = New System.Windows.Forms.Label
        Me.LblUser = New System.Windows.Forms.Label
        Me.ChkSavePW = New System.Windows.Forms.CheckBox
        Me.SQL_SVR = New System.Windows.Forms.TextBox
        Me.LblSQLServer = New System.Windows.Forms.Label
        Me.ChkWinAuthen = New System.Windows.Forms.CheckBox
        Me.BtnSearch = New System.Windows.Forms.Button
        Me.ListImages = New System.Windows.Forms.ImageList(Me.components)
        Me.LblDigFor = New System.Windows.Forms.Label
        Me.SearchTxt = New System.Windows.Forms.TextBox
        Me.BtnClose = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PanFull = New System.Windows.Forms.Panel
        Me.PanInsideBottom = New System.Windows.Forms.Panel
        Me.Prog_V = New System.Windows.Forms.ProgressBar
        Me.SQLText = New System.Windows.Forms.RichTextBox
        Me.MnuPrintSQL = New System.Windows.Forms.ContextMenu
        Me.CitmFont = New System.Windows.Forms.MenuItem
        Me.CitmPreview = New System.Windows.Forms.MenuItem
        Me.CitmPrint = New System.Windows.Forms.MenuItem
        Me.CitmPageSetup = New System.Windows.Forms.MenuItem
        Me.SplitMain = New System.Windows.Forms.Splitter
        Me.PanInsideTop = New System.Windows.Forms.Panel
        Me.ChkHideEmptyLists = New System.Windows.Forms.CheckBox
        Me.TabMain = New System.Windows.Forms.TabControl
        Me.BtnChangeview = New System.Windows.Forms.PictureBox
        Me.SplitDB = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupboxSearchObjects = New System.Windows.Forms.GroupBox
        Me.lblFreeTriggers = New System.Windows.Forms.Label
        Me.lblFreeSPs = New System.Windows.Forms.Label
        Me.lblFreeJobs = New System.Windows.Forms.Label
        Me.ChkJobs = New System.Windows.Forms.CheckBox
        Me.ChkCol = New System.Windows.Forms.CheckBox
        Me.CHKTrig = New System.Windows.Forms.CheckBox
        Me.LblSelObjects = New System.Windows.Forms.Label
        Me.ChkUDF = New System.Windows.Forms.CheckBox
        Me.ChkSP = New System.Windows.Forms.CheckBox
        Me.ChkViews = New System.Windows.Forms.CheckBox
        Me.BtnSelectAll = New System.Windows.Forms.Button
        Me.TreeDBNames = New System.Windows.Forms.TreeView
        Me.ToolTipFRM = New System.Windows.Forms.ToolTip(Me.components)
        Me.LblHelp_1 = New System.Windows.Forms.Label
        Me.PrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintSQLTxt = New System.Drawing.Printing.PrintDocument
        Me.BtnStopDigging = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PrintDialog = New System.Windows.Forms.PrintDialog
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.MnuFile = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MitmFont = New System.Windows.Forms.MenuItem
        Me.MitmPreview = New System.Windows.Forms.MenuItem
        Me.MitmPrint = New System.Windows.Forms.MenuItem
        Me.MitmPageSetup = New System.Windows.Forms.MenuItem
        Me.MitmLicense = New System.Windows.Forms.MenuItem
        Me.MitmCheckVersion = New System.Windows.Forms.MenuItem
        Me.MitmLanguage = New System.Windows.Forms.MenuItem
        Me.MitmClose = New System.Windows.Forms.MenuItem
        Me.ToolTipVersion = New System.Windows.Forms.ToolTip(Me.components)
        Me.BGrndWCheckVersion = New System.ComponentModel.BackgroundWorker
        Me.BGrndWCheckURL = New System.ComponentModel.BackgroundWorker
        Me.StatusMain = New SQLDigger.clStatusBarLinkedLabel
        Me.CurrentVersion = New System.Windows.Forms.StatusBarPanel
        Me.LineNr = New System.Windows.Forms.StatusBarPanel
        Me.Flavor = New System.Windows.Forms.StatusBarPanel
        Me.VersionControl = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanFull.SuspendLayout()
        Me.PanInsideBottom.SuspendLayout()
        Me.PanInsideTop.SuspendLayout()
        CType(Me.BtnChangeview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupboxSearchObjects.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurrentVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LineNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flavor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VersionControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.BtnLogon)
        Me.GroupBox1.Controls.Add(Me.SQL_PW)
        Me.GroupBox1.Controls.Add(Me.SQL_USR)
        Me.GroupBox1.Controls.Add(Me.LblPW)
        Me.GroupBox1.Controls.Add(Me.LblUser)
        Me.GroupBox1.Controls.Add(Me.ChkSavePW)
        Me.GroupBox1.Controls.Add(Me.SQL_SVR)
        Me.GroupBox1.Controls.Add(Me.LblSQLServer)
        Me.GroupBox1.Controls.Add(Me.ChkWinAuthen)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'BtnLogon
        '
        resources.ApplyResources(Me.BtnLogon, "BtnLogon")
        Me.BtnLogon.Name = "BtnLogon"
        '
        'SQL_PW
        '
        resources.ApplyResources(Me.SQL_PW, "SQL_PW")
        Me.SQL_PW.Name = "SQL_PW"
        '
        'SQL_USR
        '
        resources.ApplyResources(Me.SQL_USR, "SQL_USR")
        Me.SQL_USR.Name = "SQL_USR"
        '
        'LblPW
        '
        resources.ApplyResources(Me.LblPW, "LblPW")
        Me.LblPW.Name = "LblPW"
        '
        'LblUser
        '
        resources.ApplyResources(Me.LblUser, "LblUser")
        Me.LblUser.Name = "LblUser"
        '
        'ChkSavePW
        '
        resources.ApplyResources(Me.ChkSavePW, "ChkSavePW")
        Me.ChkSavePW.Name = "ChkSavePW"
        '
        'SQL_SVR
        '
        resources.ApplyResources(Me.SQL_SVR, "SQL_SVR")
        Me.SQL_SVR.Name = "SQL_SVR"
        '
        'LblSQLServer
        '
        resources.ApplyResources(Me.LblSQLServer, "LblSQLServer")
        Me.LblSQLServer.Name = "LblSQLServer"
        '
        'ChkWinAuthen
        '
        Me.ChkWinAuthen.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ChkWinAuthen, "ChkWinAuthen")
        Me.ChkWinAuthen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkWinAuthen.Name = "ChkWinAuthen"
        Me.ChkWinAuthen.UseVisualStyleBackColor = False
        '
        'BtnSearch
        '
        resources.ApplyResources(Me.BtnSearch, "BtnSearch")
        Me.BtnSearch.Name = "BtnSearch"
        '
        'ListImages
        '
        Me.ListImages.ImageStream = CType(resources.GetObject("ListImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ListImages.Images.SetKeyName(0, "SP.ico")
        Me.ListImages.Images.SetKeyName(1, "View.ico")
        Me.ListImages.Images.SetKeyName(2, "Function.ico")
        Me.ListImages.Images.SetKeyName(3, "Trigger.ico")
        Me.ListImages.Images.SetKeyName(4, "DB.ico")
        Me.ListImages.Images.SetKeyName(5, "Job.ico")
        Me.ListImages.Images.SetKeyName(6, "Table.ico")
        '
        'LblDigFor
        '
        resources.ApplyResources(Me.LblDigFor, "LblDigFor")
        Me.LblDigFor.Name = "LblDigFor"
        '
        'SearchTxt
        '
        resources.ApplyResources(Me.SearchTxt, "SearchTxt")
        Me.SearchTxt.Name = "SearchTxt"
        '
        'BtnClose
        '
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.Name = "BtnClose"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.SplitDB)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Name = "Panel1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.PanFull)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'PanFull
        '
        resources.ApplyResources(Me.PanFull, "PanFull")
        Me.PanFull.Controls.Add(Me.PanInsideBottom)
        Me.PanFull.Controls.Add(Me.SplitMain)
        Me.PanFull.Controls.Add(Me.PanInsideTop)
        Me.PanFull.Name = "PanFull"
        '
        'PanInsideBottom
        '
        Me.PanInsideBottom.Controls.Add(Me.Prog_V)
        Me.PanInsideBottom.Controls.Add(Me.SQLText)
        resources.ApplyResources(Me.PanInsideBottom, "PanInsideBottom")
        Me.PanInsideBottom.Name = "PanInsideBottom"
        '
        'Prog_V
        '
        resources.ApplyResources(Me.Prog_V, "Prog_V")
        Me.Prog_V.BackColor = System.Drawing.Color.White
        Me.Prog_V.Name = "Prog_V"
        '
        'SQLText
        '
        Me.SQLText.AllowDrop = True
        resources.ApplyResources(Me.SQLText, "SQLText")
        Me.SQLText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SQLText.ContextMenu = Me.MnuPrintSQL
        Me.SQLText.HideSelection = False
        Me.SQLText.Name = "SQLText"
        Me.SQLText.ReadOnly = True
        '
        'MnuPrintSQL
        '
        Me.MnuPrintSQL.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.CitmFont, Me.CitmPreview, Me.CitmPrint, Me.CitmPageSetup})
        '
        'CitmFont
        '
        Me.CitmFont.Index = 0
        resources.ApplyResources(Me.CitmFont, "CitmFont")
        '
        'CitmPreview
        '
        Me.CitmPreview.Index = 1
        resources.ApplyResources(Me.CitmPreview, "CitmPreview")
        '
        'CitmPrint
        '
        Me.CitmPrint.Index = 2
        resources.ApplyResources(Me.CitmPrint, "CitmPrint")
        '
        'CitmPageSetup
        '
        Me.CitmPageSetup.Index = 3
        resources.ApplyResources(Me.CitmPageSetup, "CitmPageSetup")
        '
        'SplitMain
        '
        Me.SplitMain.BackColor = System.Drawing.SystemColors.InactiveCaption
        resources.ApplyResources(Me.SplitMain, "SplitMain")
        Me.SplitMain.Name = "SplitMain"
        Me.SplitMain.TabStop = False
        '
        'PanInsideTop
        '
        Me.PanInsideTop.Controls.Add(Me.ChkHideEmptyLists)
        Me.PanInsideTop.Controls.Add(Me.TabMain)
        Me.PanInsideTop.Controls.Add(Me.BtnChangeview)
        resources.ApplyResources(Me.PanInsideTop, "PanInsideTop")
        Me.PanInsideTop.Name = "PanInsideTop"
        '
        'ChkHideEmptyLists
        '
        resources.ApplyResources(Me.ChkHideEmptyLists, "ChkHideEmptyLists")
        Me.ChkHideEmptyLists.Name = "ChkHideEmptyLists"
        '
        'TabMain
        '
        resources.ApplyResources(Me.TabMain, "TabMain")
        Me.TabMain.ImageList = Me.ListImages
        Me.TabMain.Multiline = True
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        '
        'BtnChangeview
        '
        resources.ApplyResources(Me.BtnChangeview, "BtnChangeview")
        Me.BtnChangeview.Name = "BtnChangeview"
        Me.BtnChangeview.TabStop = False
        '
        'SplitDB
        '
        Me.SplitDB.BackColor = System.Drawing.SystemColors.InactiveCaption
        resources.ApplyResources(Me.SplitDB, "SplitDB")
        Me.SplitDB.Name = "SplitDB"
        Me.SplitDB.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupboxSearchObjects)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'GroupboxSearchObjects
        '
        resources.ApplyResources(Me.GroupboxSearchObjects, "GroupboxSearchObjects")
        Me.GroupboxSearchObjects.Controls.Add(Me.lblFreeTriggers)
        Me.GroupboxSearchObjects.Controls.Add(Me.lblFreeSPs)
        Me.GroupboxSearchObjects.Controls.Add(Me.lblFreeJobs)
        Me.GroupboxSearchObjects.Controls.Add(Me.ChkJobs)
        Me.GroupboxSearchObjects.Controls.Add(Me.ChkCol)
        Me.GroupboxSearchObjects.Controls.Add(Me.CHKTrig)
        Me.GroupboxSearchObjects.Controls.Add(Me.LblSelObjects)
        Me.GroupboxSearchObjects.Controls.Add(Me.ChkUDF)
        Me.GroupboxSearchObjects.Controls.Add(Me.ChkSP)
        Me.GroupboxSearchObjects.Controls.Add(Me.ChkViews)
        Me.GroupboxSearchObjects.Controls.Add(Me.BtnSelectAll)
        Me.GroupboxSearchObjects.Controls.Add(Me.TreeDBNames)
        Me.GroupboxSearchObjects.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupboxSearchObjects.Name = "GroupboxSearchObjects"
        Me.GroupboxSearchObjects.TabStop = False
        '
        'lblFreeTriggers
        '
        resources.ApplyResources(Me.lblFreeTriggers, "lblFreeTriggers")
        Me.lblFreeTriggers.Name = "lblFreeTriggers"
        Me.ToolTipFRM.SetToolTip(Me.lblFreeTriggers, resources.GetString("lblFreeTriggers.ToolTip"))
        Me.ToolTipVersion.SetToolTip(Me.lblFreeTriggers, resources.GetString("lblFreeTriggers.ToolTip1"))
        '
        'lblFreeSPs
        '
        resources.ApplyResources(Me.lblFreeSPs, "lblFreeSPs")
        Me.lblFreeSPs.Name = "lblFreeSPs"
        Me.ToolTipFRM.SetToolTip(Me.lblFreeSPs, resources.GetString("lblFreeSPs.ToolTip"))
        '
        'lblFreeJobs
        '
        resources.ApplyResources(Me.lblFreeJobs, "lblFreeJobs")
        Me.lblFreeJobs.Name = "lblFreeJobs"
        Me.ToolTipFRM.SetToolTip(Me.lblFreeJobs, resources.GetString("lblFreeJobs.ToolTip"))
        '
        'ChkJobs
        '
        resources.ApplyResources(Me.ChkJobs, "ChkJobs")
        Me.ChkJobs.Name = "ChkJobs"
        '
        'ChkCol
        '
        resources.ApplyResources(Me.ChkCol, "ChkCol")
        Me.ChkCol.Name = "ChkCol"
        '
        'CHKTrig
        '
        resources.ApplyResources(Me.CHKTrig, "CHKTrig")
        Me.CHKTrig.Name = "CHKTrig"
        '
        'LblSelObjects
        '
        resources.ApplyResources(Me.LblSelObjects, "LblSelObjects")
        Me.LblSelObjects.Name = "LblSelObjects"
        '
        'ChkUDF
        '
        resources.ApplyResources(Me.ChkUDF, "ChkUDF")
        Me.ChkUDF.Name = "ChkUDF"
        '
        'ChkSP
        '
        resources.ApplyResources(Me.ChkSP, "ChkSP")
        Me.ChkSP.Name = "ChkSP"
        '
        'ChkViews
        '
        resources.ApplyResources(Me.ChkViews, "ChkViews")
        Me.ChkViews.Name = "ChkViews"
        '
        'BtnSelectAll
        '
        resources.ApplyResources(Me.BtnSelectAll, "BtnSelectAll")
        Me.BtnSelectAll.Name = "BtnSelectAll"
        '
        'TreeDBNames
        '
        resources.ApplyResources(Me.TreeDBNames, "TreeDBNames")
        Me.TreeDBNames.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeDBNames.CheckBoxes = True
        Me.TreeDBNames.ImageList = Me.ListImages
        Me.TreeDBNames.ItemHeight = 16
        Me.TreeDBNames.Name = "TreeDBNames"
        '
        'LblHelp_1
        '
        resources.ApplyResources(Me.LblHelp_1, "LblHelp_1")
        Me.LblHelp_1.Name = "LblHelp_1"
        '
        'PrintPreviewDialog
        '
        resources.ApplyResources(Me.PrintPreviewDialog, "PrintPreviewDialog")
        Me.PrintPreviewDialog.Document = Me.PrintSQLTxt
        Me.PrintPreviewDialog.Name = "PrintPreviewDialog"
        '
        'PrintSQLTxt
        '
        '
        'BtnStopDigging
        '
        resources.ApplyResources(Me.BtnStopDigging, "BtnStopDigging")
        Me.BtnStopDigging.Name = "BtnStopDigging"
        Me.BtnStopDigging.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'PrintDialog
        '
        Me.PrintDialog.AllowSelection = True
        Me.PrintDialog.AllowSomePages = True
        Me.PrintDialog.Document = Me.PrintSQLTxt
        '
        'PageSetupDialog
        '
        Me.PageSetupDialog.Document = Me.PrintSQLTxt
        '
        'FontDialog
        '
        '
        'MnuFile
        '
        Me.MnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MitmFont, Me.MitmPreview, Me.MitmPrint, Me.MitmPageSetup, Me.MitmLicense, Me.MitmCheckVersion, Me.MitmLanguage, Me.MitmClose})
        Me.MenuItem1.RadioCheck = True
        resources.ApplyResources(Me.MenuItem1, "MenuItem1")
        '
        'MitmFont
        '
        Me.MitmFont.Index = 0
        Me.MitmFont.RadioCheck = True
        resources.ApplyResources(Me.MitmFont, "MitmFont")
        '
        'MitmPreview
        '
        Me.MitmPreview.Index = 1
        resources.ApplyResources(Me.MitmPreview, "MitmPreview")
        '
        'MitmPrint
        '
        Me.MitmPrint.Index = 2
        resources.ApplyResources(Me.MitmPrint, "MitmPrint")
        '
        'MitmPageSetup
        '
        Me.MitmPageSetup.Index = 3
        resources.ApplyResources(Me.MitmPageSetup, "MitmPageSetup")
        '
        'MitmLicense
        '
        Me.MitmLicense.Index = 4
        resources.ApplyResources(Me.MitmLicense, "MitmLicense")
        '
        'MitmCheckVersion
        '
        Me.MitmCheckVersion.Index = 5
        resources.ApplyResources(Me.MitmCheckVersion, "MitmCheckVersion")
        '
        'MitmLanguage
        '
        Me.MitmLanguage.Index = 6
        resources.ApplyResources(Me.MitmLanguage, "MitmLanguage")
        '
        'MitmClose
        '
        Me.MitmClose.Index = 7
        resources.ApplyResources(Me.MitmClose, "MitmClose")
        '
        'BGrndWCheckVersion
        '
        '
        'BGrndWCheckURL
        '
        '
        'StatusMain
        '
        resources.ApplyResources(Me.StatusMain, "StatusMain")
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.CurrentVersion, Me.LineNr, Me.Flavor, Me.VersionControl})
        Me.StatusMain.setLinkLabelPanel = 3
        Me.StatusMain.ShowPanels = True
        '
        'CurrentVersion
        '
        resources.ApplyResources(Me.CurrentVersion, "CurrentVersion")
        '
        'LineNr
        '
        resources.ApplyResources(Me.LineNr, "LineNr")
        '
        'Flavor
        '
        resources.ApplyResources(Me.Flavor, "Flavor")
        '
        'VersionControl
        '
        resources.ApplyResources(Me.VersionControl, "VersionControl")
        Me.VersionControl.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'fMain
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.SearchTxt)
        Me.Controls.Add(Me.LblHelp_1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.LblDigFor)
        Me.Controls.Add(Me.BtnSearch)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.BtnStopDigging)
        Me.Menu = Me.MnuFile
        Me.Name = "fMain"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.PanFull.ResumeLayout(False)
        Me.PanInsideBottom.ResumeLayout(False)
        Me.PanInsideTop.ResumeLayout(False)
        CType(Me.BtnChangeview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GroupboxSearchObjects.ResumeLayout(False)
        Me.GroupboxSearchObjects.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurrentVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LineNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flavor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VersionControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
