<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Server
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
        Me.grpServerLogin = New System.Windows.Forms.GroupBox()
        Me.pctConfigurazione = New System.Windows.Forms.PictureBox()
        Me.cmdCaricaConfigurazione = New System.Windows.Forms.Button()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.grpInfoUtente = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNDevice = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtAzienda = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCognome = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.cmbOK = New System.Windows.Forms.Button()
        Me.grpServerLogin.SuspendLayout()
        CType(Me.pctConfigurazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInfoUtente.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpServerLogin
        '
        Me.grpServerLogin.Controls.Add(Me.pctConfigurazione)
        Me.grpServerLogin.Controls.Add(Me.cmdCaricaConfigurazione)
        Me.grpServerLogin.Controls.Add(Me.lblPassword)
        Me.grpServerLogin.Controls.Add(Me.txtPassword)
        Me.grpServerLogin.Controls.Add(Me.lblUsername)
        Me.grpServerLogin.Controls.Add(Me.txtUsername)
        Me.grpServerLogin.Location = New System.Drawing.Point(12, 12)
        Me.grpServerLogin.Name = "grpServerLogin"
        Me.grpServerLogin.Size = New System.Drawing.Size(429, 60)
        Me.grpServerLogin.TabIndex = 5
        Me.grpServerLogin.TabStop = False
        Me.grpServerLogin.Text = "Login server"
        '
        'pctConfigurazione
        '
        Me.pctConfigurazione.Image = My.Resources.editdelete
        Me.pctConfigurazione.Location = New System.Drawing.Point(394, 31)
        Me.pctConfigurazione.Name = "pctConfigurazione"
        Me.pctConfigurazione.Size = New System.Drawing.Size(25, 25)
        Me.pctConfigurazione.TabIndex = 34
        Me.pctConfigurazione.TabStop = False
        '
        'cmdCaricaConfigurazione
        '
        Me.cmdCaricaConfigurazione.Location = New System.Drawing.Point(332, 13)
        Me.cmdCaricaConfigurazione.Name = "cmdCaricaConfigurazione"
        Me.cmdCaricaConfigurazione.Size = New System.Drawing.Size(56, 44)
        Me.cmdCaricaConfigurazione.TabIndex = 25
        Me.cmdCaricaConfigurazione.Text = "Carica"
        Me.cmdCaricaConfigurazione.UseVisualStyleBackColor = True
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(8, 39)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 7
        Me.lblPassword.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(123, 37)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(203, 20)
        Me.txtPassword.TabIndex = 6
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(6, 16)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(55, 13)
        Me.lblUsername.TabIndex = 5
        Me.lblUsername.Text = "Username"
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(123, 13)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(203, 20)
        Me.txtUsername.TabIndex = 4
        '
        'grpInfoUtente
        '
        Me.grpInfoUtente.Controls.Add(Me.Label6)
        Me.grpInfoUtente.Controls.Add(Me.txtNDevice)
        Me.grpInfoUtente.Controls.Add(Me.Label5)
        Me.grpInfoUtente.Controls.Add(Me.txtAzienda)
        Me.grpInfoUtente.Controls.Add(Me.Label4)
        Me.grpInfoUtente.Controls.Add(Me.txtCognome)
        Me.grpInfoUtente.Controls.Add(Me.Label3)
        Me.grpInfoUtente.Controls.Add(Me.txtNome)
        Me.grpInfoUtente.Location = New System.Drawing.Point(12, 78)
        Me.grpInfoUtente.Name = "grpInfoUtente"
        Me.grpInfoUtente.Size = New System.Drawing.Size(522, 98)
        Me.grpInfoUtente.TabIndex = 6
        Me.grpInfoUtente.TabStop = False
        Me.grpInfoUtente.Text = "Info utente"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Device Gestiti"
        '
        'txtNDevice
        '
        Me.txtNDevice.Location = New System.Drawing.Point(11, 71)
        Me.txtNDevice.Name = "txtNDevice"
        Me.txtNDevice.ReadOnly = True
        Me.txtNDevice.Size = New System.Drawing.Size(70, 20)
        Me.txtNDevice.TabIndex = 12
        Me.txtNDevice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(267, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Azienda"
        '
        'txtAzienda
        '
        Me.txtAzienda.Location = New System.Drawing.Point(270, 32)
        Me.txtAzienda.Name = "txtAzienda"
        Me.txtAzienda.ReadOnly = True
        Me.txtAzienda.Size = New System.Drawing.Size(242, 20)
        Me.txtAzienda.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(139, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Cognome"
        '
        'txtCognome
        '
        Me.txtCognome.Location = New System.Drawing.Point(142, 32)
        Me.txtCognome.Name = "txtCognome"
        Me.txtCognome.ReadOnly = True
        Me.txtCognome.Size = New System.Drawing.Size(119, 20)
        Me.txtCognome.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(11, 32)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.ReadOnly = True
        Me.txtNome.Size = New System.Drawing.Size(119, 20)
        Me.txtNome.TabIndex = 6
        '
        'cmbOK
        '
        Me.cmbOK.Location = New System.Drawing.Point(478, 181)
        Me.cmbOK.Name = "cmbOK"
        Me.cmbOK.Size = New System.Drawing.Size(56, 23)
        Me.cmbOK.TabIndex = 7
        Me.cmbOK.Text = "OK"
        Me.cmbOK.UseVisualStyleBackColor = True
        '
        'Server
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 208)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbOK)
        Me.Controls.Add(Me.grpInfoUtente)
        Me.Controls.Add(Me.grpServerLogin)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Server"
        Me.Text = "Server"
        Me.grpServerLogin.ResumeLayout(False)
        Me.grpServerLogin.PerformLayout()
        CType(Me.pctConfigurazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInfoUtente.ResumeLayout(False)
        Me.grpInfoUtente.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpServerLogin As System.Windows.Forms.GroupBox
    Friend WithEvents pctConfigurazione As System.Windows.Forms.PictureBox
    Private WithEvents cmdCaricaConfigurazione As System.Windows.Forms.Button
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents grpInfoUtente As System.Windows.Forms.GroupBox
    Friend WithEvents cmbOK As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNDevice As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAzienda As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCognome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
End Class
