<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLicense
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LblLicenseKey As System.Windows.Forms.Label
    Friend WithEvents BtnValidate As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblRegisterTo As System.Windows.Forms.Label
    Friend WithEvents lblLicensedTo As System.Windows.Forms.Label
    Friend WithEvents BoxLicensed As System.Windows.Forms.GroupBox
    Friend WithEvents BoxUnlicensed As System.Windows.Forms.GroupBox
    Friend WithEvents LblBuyLicenseTTL As System.Windows.Forms.Label
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents TxtNewLicKey As System.Windows.Forms.TextBox
    Friend WithEvents TxtNewName As System.Windows.Forms.TextBox
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents lblbuyLicense As System.Windows.Forms.LinkLabel
    Friend WithEvents BtnClearLicenseData As System.Windows.Forms.Button
    Friend WithEvents Lnktooltip As System.Windows.Forms.ToolTip
    Friend WithEvents TxtLicKey As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fLicense))
        Me.TxtNewLicKey = New System.Windows.Forms.TextBox
        Me.LblLicenseKey = New System.Windows.Forms.Label
        Me.BtnValidate = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.LblRegisterTo = New System.Windows.Forms.Label
        Me.TxtNewName = New System.Windows.Forms.TextBox
        Me.BoxLicensed = New System.Windows.Forms.GroupBox
        Me.BtnClearLicenseData = New System.Windows.Forms.Button
        Me.TxtName = New System.Windows.Forms.TextBox
        Me.TxtLicKey = New System.Windows.Forms.TextBox
        Me.lblLicensedTo = New System.Windows.Forms.Label
        Me.BoxUnlicensed = New System.Windows.Forms.GroupBox
        Me.lblbuyLicense = New System.Windows.Forms.LinkLabel
        Me.LblBuyLicenseTTL = New System.Windows.Forms.Label
        Me.BtnClose = New System.Windows.Forms.Button
        Me.Lnktooltip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BoxLicensed.SuspendLayout()
        Me.BoxUnlicensed.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtNewLicKey
        '
        Me.TxtNewLicKey.AccessibleDescription = Nothing
        Me.TxtNewLicKey.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtNewLicKey, "TxtNewLicKey")
        Me.TxtNewLicKey.BackgroundImage = Nothing
        Me.TxtNewLicKey.Font = Nothing
        Me.TxtNewLicKey.Name = "TxtNewLicKey"
        Me.Lnktooltip.SetToolTip(Me.TxtNewLicKey, resources.GetString("TxtNewLicKey.ToolTip"))
        '
        'LblLicenseKey
        '
        Me.LblLicenseKey.AccessibleDescription = Nothing
        Me.LblLicenseKey.AccessibleName = Nothing
        resources.ApplyResources(Me.LblLicenseKey, "LblLicenseKey")
        Me.LblLicenseKey.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LblLicenseKey.Font = Nothing
        Me.LblLicenseKey.Name = "LblLicenseKey"
        Me.Lnktooltip.SetToolTip(Me.LblLicenseKey, resources.GetString("LblLicenseKey.ToolTip"))
        '
        'BtnValidate
        '
        Me.BtnValidate.AccessibleDescription = Nothing
        Me.BtnValidate.AccessibleName = Nothing
        resources.ApplyResources(Me.BtnValidate, "BtnValidate")
        Me.BtnValidate.BackgroundImage = Nothing
        Me.BtnValidate.Font = Nothing
        Me.BtnValidate.Name = "BtnValidate"
        Me.Lnktooltip.SetToolTip(Me.BtnValidate, resources.GetString("BtnValidate.ToolTip"))
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.Font = Nothing
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.Lnktooltip.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'LblRegisterTo
        '
        Me.LblRegisterTo.AccessibleDescription = Nothing
        Me.LblRegisterTo.AccessibleName = Nothing
        resources.ApplyResources(Me.LblRegisterTo, "LblRegisterTo")
        Me.LblRegisterTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LblRegisterTo.Font = Nothing
        Me.LblRegisterTo.Name = "LblRegisterTo"
        Me.Lnktooltip.SetToolTip(Me.LblRegisterTo, resources.GetString("LblRegisterTo.ToolTip"))
        '
        'TxtNewName
        '
        Me.TxtNewName.AccessibleDescription = Nothing
        Me.TxtNewName.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtNewName, "TxtNewName")
        Me.TxtNewName.BackgroundImage = Nothing
        Me.TxtNewName.Font = Nothing
        Me.TxtNewName.Name = "TxtNewName"
        Me.Lnktooltip.SetToolTip(Me.TxtNewName, resources.GetString("TxtNewName.ToolTip"))
        '
        'BoxLicensed
        '
        Me.BoxLicensed.AccessibleDescription = Nothing
        Me.BoxLicensed.AccessibleName = Nothing
        resources.ApplyResources(Me.BoxLicensed, "BoxLicensed")
        Me.BoxLicensed.BackgroundImage = Nothing
        Me.BoxLicensed.Controls.Add(Me.BtnClearLicenseData)
        Me.BoxLicensed.Controls.Add(Me.TxtName)
        Me.BoxLicensed.Controls.Add(Me.TxtLicKey)
        Me.BoxLicensed.Controls.Add(Me.lblLicensedTo)
        Me.BoxLicensed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BoxLicensed.Font = Nothing
        Me.BoxLicensed.Name = "BoxLicensed"
        Me.BoxLicensed.TabStop = False
        Me.Lnktooltip.SetToolTip(Me.BoxLicensed, resources.GetString("BoxLicensed.ToolTip"))
        '
        'BtnClearLicenseData
        '
        Me.BtnClearLicenseData.AccessibleDescription = Nothing
        Me.BtnClearLicenseData.AccessibleName = Nothing
        resources.ApplyResources(Me.BtnClearLicenseData, "BtnClearLicenseData")
        Me.BtnClearLicenseData.BackgroundImage = Nothing
        Me.BtnClearLicenseData.Font = Nothing
        Me.BtnClearLicenseData.Name = "BtnClearLicenseData"
        Me.Lnktooltip.SetToolTip(Me.BtnClearLicenseData, resources.GetString("BtnClearLicenseData.ToolTip"))
        Me.BtnClearLicenseData.UseVisualStyleBackColor = True
        '
        'TxtName
        '
        Me.TxtName.AccessibleDescription = Nothing
        Me.TxtName.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtName, "TxtName")
        Me.TxtName.BackgroundImage = Nothing
        Me.TxtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtName.Name = "TxtName"
        Me.TxtName.TabStop = False
        Me.Lnktooltip.SetToolTip(Me.TxtName, resources.GetString("TxtName.ToolTip"))
        '
        'TxtLicKey
        '
        Me.TxtLicKey.AccessibleDescription = Nothing
        Me.TxtLicKey.AccessibleName = Nothing
        resources.ApplyResources(Me.TxtLicKey, "TxtLicKey")
        Me.TxtLicKey.BackgroundImage = Nothing
        Me.TxtLicKey.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtLicKey.Name = "TxtLicKey"
        Me.TxtLicKey.TabStop = False
        Me.Lnktooltip.SetToolTip(Me.TxtLicKey, resources.GetString("TxtLicKey.ToolTip"))
        '
        'lblLicensedTo
        '
        Me.lblLicensedTo.AccessibleDescription = Nothing
        Me.lblLicensedTo.AccessibleName = Nothing
        resources.ApplyResources(Me.lblLicensedTo, "lblLicensedTo")
        Me.lblLicensedTo.Font = Nothing
        Me.lblLicensedTo.Name = "lblLicensedTo"
        Me.Lnktooltip.SetToolTip(Me.lblLicensedTo, resources.GetString("lblLicensedTo.ToolTip"))
        '
        'BoxUnlicensed
        '
        Me.BoxUnlicensed.AccessibleDescription = Nothing
        Me.BoxUnlicensed.AccessibleName = Nothing
        resources.ApplyResources(Me.BoxUnlicensed, "BoxUnlicensed")
        Me.BoxUnlicensed.BackgroundImage = Nothing
        Me.BoxUnlicensed.Controls.Add(Me.lblbuyLicense)
        Me.BoxUnlicensed.Controls.Add(Me.LblBuyLicenseTTL)
        Me.BoxUnlicensed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BoxUnlicensed.Font = Nothing
        Me.BoxUnlicensed.Name = "BoxUnlicensed"
        Me.BoxUnlicensed.TabStop = False
        Me.Lnktooltip.SetToolTip(Me.BoxUnlicensed, resources.GetString("BoxUnlicensed.ToolTip"))
        '
        'lblbuyLicense
        '
        Me.lblbuyLicense.AccessibleDescription = Nothing
        Me.lblbuyLicense.AccessibleName = Nothing
        resources.ApplyResources(Me.lblbuyLicense, "lblbuyLicense")
        Me.lblbuyLicense.Font = Nothing
        Me.lblbuyLicense.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblbuyLicense.Name = "lblbuyLicense"
        Me.lblbuyLicense.TabStop = True
        Me.Lnktooltip.SetToolTip(Me.lblbuyLicense, resources.GetString("lblbuyLicense.ToolTip"))
        '
        'LblBuyLicenseTTL
        '
        Me.LblBuyLicenseTTL.AccessibleDescription = Nothing
        Me.LblBuyLicenseTTL.AccessibleName = Nothing
        resources.ApplyResources(Me.LblBuyLicenseTTL, "LblBuyLicenseTTL")
        Me.LblBuyLicenseTTL.Font = Nothing
        Me.LblBuyLicenseTTL.Name = "LblBuyLicenseTTL"
        Me.Lnktooltip.SetToolTip(Me.LblBuyLicenseTTL, resources.GetString("LblBuyLicenseTTL.ToolTip"))
        '
        'BtnClose
        '
        Me.BtnClose.AccessibleDescription = Nothing
        Me.BtnClose.AccessibleName = Nothing
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.BackgroundImage = Nothing
        Me.BtnClose.Font = Nothing
        Me.BtnClose.Name = "BtnClose"
        Me.Lnktooltip.SetToolTip(Me.BtnClose, resources.GetString("BtnClose.ToolTip"))
        '
        'fLicense
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BoxLicensed)
        Me.Controls.Add(Me.LblRegisterTo)
        Me.Controls.Add(Me.TxtNewName)
        Me.Controls.Add(Me.BtnValidate)
        Me.Controls.Add(Me.LblLicenseKey)
        Me.Controls.Add(Me.TxtNewLicKey)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.BoxUnlicensed)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = Nothing
        Me.Name = "fLicense"
        Me.ShowInTaskbar = False
        Me.Lnktooltip.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BoxLicensed.ResumeLayout(False)
        Me.BoxLicensed.PerformLayout()
        Me.BoxUnlicensed.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
