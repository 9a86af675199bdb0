<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fInternetConnectWarning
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fInternetConnectWarning))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnAllow = New System.Windows.Forms.Button()
        Me.BtnAllowNot = New System.Windows.Forms.Button()
        Me.chkDontShow = New System.Windows.Forms.CheckBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(204, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(366, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SQL Digger will try to connect to the internet now to check for new versions."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(204, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "No personal information will be sent."
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(12, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(184, 148)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(202, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(325, 25)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Check if new version is available"
        '
        'BtnAllow
        '
        Me.BtnAllow.Location = New System.Drawing.Point(387, 121)
        Me.BtnAllow.Name = "BtnAllow"
        Me.BtnAllow.Size = New System.Drawing.Size(85, 35)
        Me.BtnAllow.TabIndex = 21
        Me.BtnAllow.Text = "Check now"
        Me.BtnAllow.UseVisualStyleBackColor = True
        '
        'BtnAllowNot
        '
        Me.BtnAllowNot.Location = New System.Drawing.Point(482, 122)
        Me.BtnAllowNot.Name = "BtnAllowNot"
        Me.BtnAllowNot.Size = New System.Drawing.Size(112, 35)
        Me.BtnAllowNot.TabIndex = 22
        Me.BtnAllowNot.Text = "Do not check now"
        Me.BtnAllowNot.UseVisualStyleBackColor = True
        '
        'chkDontShow
        '
        Me.chkDontShow.AutoSize = True
        Me.chkDontShow.Checked = My.MySettings.Default.wwwConnectWarningDontShow
        Me.chkDontShow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDontShow.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "wwwConnectWarningDontShow", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkDontShow.Location = New System.Drawing.Point(207, 132)
        Me.chkDontShow.Name = "chkDontShow"
        Me.chkDontShow.Size = New System.Drawing.Size(167, 17)
        Me.chkDontShow.TabIndex = 23
        Me.chkDontShow.Text = "Don't show this warning again"
        Me.chkDontShow.UseVisualStyleBackColor = True
        '
        'fInternetConnectWarning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(612, 175)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkDontShow)
        Me.Controls.Add(Me.BtnAllowNot)
        Me.Controls.Add(Me.BtnAllow)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fInternetConnectWarning"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Internet connection warning"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnAllow As System.Windows.Forms.Button
    Friend WithEvents BtnAllowNot As System.Windows.Forms.Button
    Friend WithEvents chkDontShow As System.Windows.Forms.CheckBox
End Class
