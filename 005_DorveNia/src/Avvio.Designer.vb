<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Avvio
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Avvio))
        Me.panel3 = New System.Windows.Forms.Panel()
        Me.cmdConferma = New System.Windows.Forms.Button()
        Me.panel2 = New System.Windows.Forms.Panel()
        Me.txtGestore = New System.Windows.Forms.TextBox()
        Me.lblGestore = New System.Windows.Forms.Label()
        Me.cmdEsci = New System.Windows.Forms.Button()
        Me.cmbLingua = New System.Windows.Forms.ComboBox()
        Me.lblLingua = New System.Windows.Forms.Label()
        Me.panel3.SuspendLayout()
        Me.panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel3
        '
        Me.panel3.BackColor = System.Drawing.Color.White
        Me.panel3.Controls.Add(Me.cmdConferma)
        Me.panel3.Controls.Add(Me.panel2)
        Me.panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.panel3.Location = New System.Drawing.Point(0, 0)
        Me.panel3.Name = "panel3"
        Me.panel3.Size = New System.Drawing.Size(218, 67)
        Me.panel3.TabIndex = 31
        '
        'cmdConferma
        '
        Me.cmdConferma.Image = My.Resources.Resources.freccia_dx1
        Me.cmdConferma.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdConferma.Location = New System.Drawing.Point(161, 29)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.Size = New System.Drawing.Size(50, 29)
        Me.cmdConferma.TabIndex = 33
        Me.cmdConferma.UseVisualStyleBackColor = True
        '
        'panel2
        '
        Me.panel2.Controls.Add(Me.txtGestore)
        Me.panel2.Controls.Add(Me.lblGestore)
        Me.panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.panel2.Location = New System.Drawing.Point(0, 0)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(155, 67)
        Me.panel2.TabIndex = 32
        '
        'txtGestore
        '
        Me.txtGestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.txtGestore.Location = New System.Drawing.Point(9, 29)
        Me.txtGestore.MaxLength = 10
        Me.txtGestore.Name = "txtGestore"
        Me.txtGestore.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtGestore.Size = New System.Drawing.Size(137, 29)
        Me.txtGestore.TabIndex = 0
        Me.txtGestore.UseSystemPasswordChar = True
        Me.txtGestore.WordWrap = False
        '
        'lblGestore
        '
        Me.lblGestore.AutoSize = True
        Me.lblGestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.lblGestore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGestore.Location = New System.Drawing.Point(5, 6)
        Me.lblGestore.Name = "lblGestore"
        Me.lblGestore.Size = New System.Drawing.Size(141, 24)
        Me.lblGestore.TabIndex = 21
        Me.lblGestore.Text = "Codice Gestore"
        '
        'cmdEsci
        '
        Me.cmdEsci.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEsci.Location = New System.Drawing.Point(6, 101)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(112, 23)
        Me.cmdEsci.TabIndex = 32
        Me.cmdEsci.Text = "Esci"
        Me.cmdEsci.UseVisualStyleBackColor = True
        '
        'cmbLingua
        '
        Me.cmbLingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLingua.FormattingEnabled = True
        Me.cmbLingua.Location = New System.Drawing.Point(62, 74)
        Me.cmbLingua.Name = "cmbLingua"
        Me.cmbLingua.Size = New System.Drawing.Size(149, 21)
        Me.cmbLingua.TabIndex = 33
        '
        'lblLingua
        '
        Me.lblLingua.AutoSize = True
        Me.lblLingua.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLingua.Location = New System.Drawing.Point(3, 77)
        Me.lblLingua.Name = "lblLingua"
        Me.lblLingua.Size = New System.Drawing.Size(39, 13)
        Me.lblLingua.TabIndex = 34
        Me.lblLingua.Text = "Label1"
        '
        'Avvio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(218, 128)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblLingua)
        Me.Controls.Add(Me.cmbLingua)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.panel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Avvio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inserimento codice gestore"
        Me.panel3.ResumeLayout(False)
        Me.panel2.ResumeLayout(False)
        Me.panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents panel3 As System.Windows.Forms.Panel
    Private WithEvents panel2 As System.Windows.Forms.Panel
    Private WithEvents txtGestore As System.Windows.Forms.TextBox
    Private WithEvents lblGestore As System.Windows.Forms.Label
    Friend WithEvents cmdConferma As System.Windows.Forms.Button
    Friend WithEvents cmdEsci As System.Windows.Forms.Button
    Friend WithEvents cmbLingua As System.Windows.Forms.ComboBox
    Friend WithEvents lblLingua As System.Windows.Forms.Label
End Class
