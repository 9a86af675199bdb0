<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fLanguage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fLanguage))
        Me.lblSelectLang = New System.Windows.Forms.Label()
        Me.LstLanguages = New System.Windows.Forms.ComboBox()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSelectLang
        '
        Me.lblSelectLang.AccessibleDescription = Nothing
        Me.lblSelectLang.AccessibleName = Nothing
        resources.ApplyResources(Me.lblSelectLang, "lblSelectLang")
        Me.lblSelectLang.Font = Nothing
        Me.lblSelectLang.Name = "lblSelectLang"
        '
        'LstLanguages
        '
        Me.LstLanguages.AccessibleDescription = Nothing
        Me.LstLanguages.AccessibleName = Nothing
        resources.ApplyResources(Me.LstLanguages, "LstLanguages")
        Me.LstLanguages.BackgroundImage = Nothing
        Me.LstLanguages.Font = Nothing
        Me.LstLanguages.FormattingEnabled = True
        Me.LstLanguages.Name = "LstLanguages"
        '
        'BtnClose
        '
        Me.BtnClose.AccessibleDescription = Nothing
        Me.BtnClose.AccessibleName = Nothing
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.BackgroundImage = Nothing
        Me.BtnClose.Font = Nothing
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'fLanguage
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.LstLanguages)
        Me.Controls.Add(Me.lblSelectLang)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fLanguage"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSelectLang As System.Windows.Forms.Label
    Friend WithEvents LstLanguages As System.Windows.Forms.ComboBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
