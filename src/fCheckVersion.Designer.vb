Partial Class fCheckVersion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BoxUnlicensed As System.Windows.Forms.GroupBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents lblCheckVersion As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents BGrndWCheckVersion As System.ComponentModel.BackgroundWorker
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fCheckVersion))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BoxUnlicensed = New System.Windows.Forms.GroupBox()
        Me.lblCheckVersionTtl = New System.Windows.Forms.Label()
        Me.lblCheckVersion = New System.Windows.Forms.LinkLabel()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.BGrndWCheckVersion = New System.ComponentModel.BackgroundWorker()
        Me.chkAllow = New System.Windows.Forms.CheckBox()
        Me.chkShowWarning = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxUnlicensed.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'BoxUnlicensed
        '
        Me.BoxUnlicensed.Controls.Add(Me.lblCheckVersionTtl)
        Me.BoxUnlicensed.Controls.Add(Me.lblCheckVersion)
        Me.BoxUnlicensed.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BoxUnlicensed, "BoxUnlicensed")
        Me.BoxUnlicensed.Name = "BoxUnlicensed"
        Me.BoxUnlicensed.TabStop = False
        '
        'lblCheckVersionTtl
        '
        Me.lblCheckVersionTtl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        resources.ApplyResources(Me.lblCheckVersionTtl, "lblCheckVersionTtl")
        Me.lblCheckVersionTtl.Name = "lblCheckVersionTtl"
        '
        'lblCheckVersion
        '
        Me.lblCheckVersion.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblCheckVersion.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        resources.ApplyResources(Me.lblCheckVersion, "lblCheckVersion")
        Me.lblCheckVersion.Name = "lblCheckVersion"
        '
        'BtnClose
        '
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.Name = "BtnClose"
        '
        'BGrndWCheckVersion
        '
        '
        'chkAllow
        '
        resources.ApplyResources(Me.chkAllow, "chkAllow")
        Me.chkAllow.Checked = My.MySettings.Default.wwwConnectAllow
        Me.chkAllow.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "wwwConnectAllow", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkAllow.Name = "chkAllow"
        Me.chkAllow.UseVisualStyleBackColor = True
        '
        'chkShowWarning
        '
        resources.ApplyResources(Me.chkShowWarning, "chkShowWarning")
        Me.chkShowWarning.Checked = My.MySettings.Default.wwwConnectWarningDontShow
        Me.chkShowWarning.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowWarning.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "wwwConnectWarningDontShow", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkShowWarning.Name = "chkShowWarning"
        Me.chkShowWarning.UseVisualStyleBackColor = True
        '
        'fCheckVersion
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.chkShowWarning)
        Me.Controls.Add(Me.chkAllow)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.BoxUnlicensed)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "fCheckVersion"
        Me.ShowInTaskbar = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxUnlicensed.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkAllow As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowWarning As System.Windows.Forms.CheckBox
    Friend WithEvents lblCheckVersionTtl As System.Windows.Forms.Label
End Class
