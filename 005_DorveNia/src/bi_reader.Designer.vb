<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bi_reader
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lv = New System.Windows.Forms.ListView()
        Me.id = New System.Windows.Forms.ColumnHeader()
        Me.Codice = New System.Windows.Forms.ColumnHeader()
        Me.Importo = New System.Windows.Forms.ColumnHeader()
        Me.Erogazioni = New System.Windows.Forms.ColumnHeader()
        Me.Ricariche = New System.Windows.Forms.ColumnHeader()
        Me.grpDettagli = New System.Windows.Forms.GroupBox()
        Me.lblConteggio = New System.Windows.Forms.Label()
        Me.lblValueStatoTastoClone = New System.Windows.Forms.Label()
        Me.lblStatoTastoClone = New System.Windows.Forms.Label()
        Me.lblValueSegnalePompa = New System.Windows.Forms.Label()
        Me.lblSegnalePompaClone = New System.Windows.Forms.Label()
        Me.lblValueSottoscorta = New System.Windows.Forms.Label()
        Me.lblPompa = New System.Windows.Forms.Label()
        Me.lblValueTipoErogazioni = New System.Windows.Forms.Label()
        Me.lblTipoErogazioni = New System.Windows.Forms.Label()
        Me.lblValueStatoDeconto = New System.Windows.Forms.Label()
        Me.lblStatoDeconto = New System.Windows.Forms.Label()
        Me.lblSottoscorta = New System.Windows.Forms.Label()
        Me.grpDettagli.SuspendLayout()
        Me.SuspendLayout()
        '
        'lv
        '
        Me.lv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.id, Me.Codice, Me.Importo, Me.Erogazioni, Me.Ricariche})
        Me.lv.FullRowSelect = True
        Me.lv.Location = New System.Drawing.Point(3, 3)
        Me.lv.MultiSelect = False
        Me.lv.Name = "lv"
        Me.lv.Size = New System.Drawing.Size(785, 204)
        Me.lv.TabIndex = 0
        Me.lv.UseCompatibleStateImageBehavior = False
        '
        'id
        '
        Me.id.Text = "#"
        '
        'Codice
        '
        Me.Codice.Text = "Codice macchina"
        '
        'Importo
        '
        Me.Importo.Text = "Credito"
        '
        'Erogazioni
        '
        Me.Erogazioni.Text = "Erogazioni"
        '
        'Ricariche
        '
        Me.Ricariche.Text = "Ricariche"
        '
        'grpDettagli
        '
        Me.grpDettagli.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDettagli.Controls.Add(Me.lblConteggio)
        Me.grpDettagli.Controls.Add(Me.lblValueStatoTastoClone)
        Me.grpDettagli.Controls.Add(Me.lblStatoTastoClone)
        Me.grpDettagli.Controls.Add(Me.lblValueSegnalePompa)
        Me.grpDettagli.Controls.Add(Me.lblSegnalePompaClone)
        Me.grpDettagli.Controls.Add(Me.lblValueSottoscorta)
        Me.grpDettagli.Controls.Add(Me.lblSottoscorta)
        Me.grpDettagli.Controls.Add(Me.lblPompa)
        Me.grpDettagli.Controls.Add(Me.lblValueTipoErogazioni)
        Me.grpDettagli.Controls.Add(Me.lblTipoErogazioni)
        Me.grpDettagli.Controls.Add(Me.lblValueStatoDeconto)
        Me.grpDettagli.Controls.Add(Me.lblStatoDeconto)
        Me.grpDettagli.Location = New System.Drawing.Point(3, 213)
        Me.grpDettagli.Name = "grpDettagli"
        Me.grpDettagli.Size = New System.Drawing.Size(785, 93)
        Me.grpDettagli.TabIndex = 58
        Me.grpDettagli.TabStop = False
        Me.grpDettagli.Text = "GroupBox1"
        '
        'lblConteggio
        '
        Me.lblConteggio.AutoSize = True
        Me.lblConteggio.Location = New System.Drawing.Point(6, 52)
        Me.lblConteggio.Name = "lblConteggio"
        Me.lblConteggio.Size = New System.Drawing.Size(65, 13)
        Me.lblConteggio.TabIndex = 69
        Me.lblConteggio.Text = "lblConteggio"
        Me.lblConteggio.Visible = False
        '
        'lblValueStatoTastoClone
        '
        Me.lblValueStatoTastoClone.AutoSize = True
        Me.lblValueStatoTastoClone.Location = New System.Drawing.Point(410, 52)
        Me.lblValueStatoTastoClone.Name = "lblValueStatoTastoClone"
        Me.lblValueStatoTastoClone.Size = New System.Drawing.Size(31, 13)
        Me.lblValueStatoTastoClone.TabIndex = 68
        Me.lblValueStatoTastoClone.Text = "........"
        '
        'lblStatoTastoClone
        '
        Me.lblStatoTastoClone.AutoSize = True
        Me.lblStatoTastoClone.Location = New System.Drawing.Point(276, 52)
        Me.lblStatoTastoClone.Name = "lblStatoTastoClone"
        Me.lblStatoTastoClone.Size = New System.Drawing.Size(96, 13)
        Me.lblStatoTastoClone.TabIndex = 67
        Me.lblStatoTastoClone.Text = "lblStatoTastoClone"
        '
        'lblValueSegnalePompa
        '
        Me.lblValueSegnalePompa.AutoSize = True
        Me.lblValueSegnalePompa.Location = New System.Drawing.Point(410, 34)
        Me.lblValueSegnalePompa.Name = "lblValueSegnalePompa"
        Me.lblValueSegnalePompa.Size = New System.Drawing.Size(31, 13)
        Me.lblValueSegnalePompa.TabIndex = 66
        Me.lblValueSegnalePompa.Text = "........"
        '
        'lblSegnalePompaClone
        '
        Me.lblSegnalePompaClone.AutoSize = True
        Me.lblSegnalePompaClone.Location = New System.Drawing.Point(276, 34)
        Me.lblSegnalePompaClone.Name = "lblSegnalePompaClone"
        Me.lblSegnalePompaClone.Size = New System.Drawing.Size(116, 13)
        Me.lblSegnalePompaClone.TabIndex = 65
        Me.lblSegnalePompaClone.Text = "lblSegnalePompaClone"
        '
        'lblValueSottoscorta
        '
        Me.lblValueSottoscorta.AutoSize = True
        Me.lblValueSottoscorta.Location = New System.Drawing.Point(410, 16)
        Me.lblValueSottoscorta.Name = "lblValueSottoscorta"
        Me.lblValueSottoscorta.Size = New System.Drawing.Size(31, 13)
        Me.lblValueSottoscorta.TabIndex = 64
        Me.lblValueSottoscorta.Text = "........"
        '
        'lblPompa
        '
        Me.lblPompa.AutoSize = True
        Me.lblPompa.Location = New System.Drawing.Point(6, 70)
        Me.lblPompa.Name = "lblPompa"
        Me.lblPompa.Size = New System.Drawing.Size(50, 13)
        Me.lblPompa.TabIndex = 62
        Me.lblPompa.Text = "lblPompa"
        Me.lblPompa.Visible = False
        '
        'lblValueTipoErogazioni
        '
        Me.lblValueTipoErogazioni.AutoSize = True
        Me.lblValueTipoErogazioni.Location = New System.Drawing.Point(122, 34)
        Me.lblValueTipoErogazioni.Name = "lblValueTipoErogazioni"
        Me.lblValueTipoErogazioni.Size = New System.Drawing.Size(31, 13)
        Me.lblValueTipoErogazioni.TabIndex = 61
        Me.lblValueTipoErogazioni.Text = "........"
        '
        'lblTipoErogazioni
        '
        Me.lblTipoErogazioni.AutoSize = True
        Me.lblTipoErogazioni.Location = New System.Drawing.Point(6, 34)
        Me.lblTipoErogazioni.Name = "lblTipoErogazioni"
        Me.lblTipoErogazioni.Size = New System.Drawing.Size(87, 13)
        Me.lblTipoErogazioni.TabIndex = 60
        Me.lblTipoErogazioni.Text = "lblTipoErogazioni"
        '
        'lblValueStatoDeconto
        '
        Me.lblValueStatoDeconto.AutoSize = True
        Me.lblValueStatoDeconto.Location = New System.Drawing.Point(122, 16)
        Me.lblValueStatoDeconto.Name = "lblValueStatoDeconto"
        Me.lblValueStatoDeconto.Size = New System.Drawing.Size(31, 13)
        Me.lblValueStatoDeconto.TabIndex = 59
        Me.lblValueStatoDeconto.Text = "........"
        '
        'lblStatoDeconto
        '
        Me.lblStatoDeconto.AutoSize = True
        Me.lblStatoDeconto.Location = New System.Drawing.Point(6, 16)
        Me.lblStatoDeconto.Name = "lblStatoDeconto"
        Me.lblStatoDeconto.Size = New System.Drawing.Size(83, 13)
        Me.lblStatoDeconto.TabIndex = 58
        Me.lblStatoDeconto.Text = "lblStatoDeconto"
        '
        'lblSottoscorta
        '
        Me.lblSottoscorta.AutoSize = True
        Me.lblSottoscorta.Location = New System.Drawing.Point(276, 16)
        Me.lblSottoscorta.Name = "lblSottoscorta"
        Me.lblSottoscorta.Size = New System.Drawing.Size(71, 13)
        Me.lblSottoscorta.TabIndex = 63
        Me.lblSottoscorta.Text = "lblSottoscorta"
        '
        'bi_reader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpDettagli)
        Me.Controls.Add(Me.lv)
        Me.Name = "bi_reader"
        Me.Size = New System.Drawing.Size(791, 310)
        Me.grpDettagli.ResumeLayout(False)
        Me.grpDettagli.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lv As System.Windows.Forms.ListView
    Friend WithEvents id As System.Windows.Forms.ColumnHeader
    Friend WithEvents Codice As System.Windows.Forms.ColumnHeader
    Friend WithEvents Importo As System.Windows.Forms.ColumnHeader
    Friend WithEvents Erogazioni As System.Windows.Forms.ColumnHeader
    Friend WithEvents Ricariche As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpDettagli As System.Windows.Forms.GroupBox
    Private WithEvents lblConteggio As System.Windows.Forms.Label
    Private WithEvents lblValueStatoTastoClone As System.Windows.Forms.Label
    Private WithEvents lblStatoTastoClone As System.Windows.Forms.Label
    Private WithEvents lblValueSegnalePompa As System.Windows.Forms.Label
    Private WithEvents lblSegnalePompaClone As System.Windows.Forms.Label
    Private WithEvents lblValueSottoscorta As System.Windows.Forms.Label
    Private WithEvents lblSottoscorta As System.Windows.Forms.Label
    Private WithEvents lblPompa As System.Windows.Forms.Label
    Private WithEvents lblValueTipoErogazioni As System.Windows.Forms.Label
    Private WithEvents lblTipoErogazioni As System.Windows.Forms.Label
    Private WithEvents lblValueStatoDeconto As System.Windows.Forms.Label
    Private WithEvents lblStatoDeconto As System.Windows.Forms.Label
End Class
