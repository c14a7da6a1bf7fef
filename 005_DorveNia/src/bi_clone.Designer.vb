<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bi_clone
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblValueValoreSottoscorta = New System.Windows.Forms.Label
        Me.lblValoreSottoscorta = New System.Windows.Forms.Label
        Me.lblValueSottoscorta = New System.Windows.Forms.Label
        Me.lblSottoscorta = New System.Windows.Forms.Label
        Me.lblValueSegnalePompa = New System.Windows.Forms.Label
        Me.lblSegnalePompaClone = New System.Windows.Forms.Label
        Me.lblValueStatoTastoClone = New System.Windows.Forms.Label
        Me.lblStatoTastoClone = New System.Windows.Forms.Label
        Me.lblValueCredito = New System.Windows.Forms.Label
        Me.lblCredito = New System.Windows.Forms.Label
        Me.lblValueValoreConsumazione = New System.Windows.Forms.Label
        Me.lblValoreConsumazione = New System.Windows.Forms.Label
        Me.lblValueTipoErogazioni = New System.Windows.Forms.Label
        Me.lblTipoErogazioni = New System.Windows.Forms.Label
        Me.lblValueAntibump = New System.Windows.Forms.Label
        Me.lblAntibumpClone = New System.Windows.Forms.Label
        Me.lblValueCodiceMacchina = New System.Windows.Forms.Label
        Me.lblCodiceMacchina = New System.Windows.Forms.Label
        Me.lblValueStatoDeconto = New System.Windows.Forms.Label
        Me.lblStatoDeconto = New System.Windows.Forms.Label
        Me.lblPompa = New System.Windows.Forms.Label
        Me.lblConteggio = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblValueValoreSottoscorta
        '
        Me.lblValueValoreSottoscorta.AutoSize = True
        Me.lblValueValoreSottoscorta.Location = New System.Drawing.Point(345, 110)
        Me.lblValueValoreSottoscorta.Name = "lblValueValoreSottoscorta"
        Me.lblValueValoreSottoscorta.Size = New System.Drawing.Size(31, 13)
        Me.lblValueValoreSottoscorta.TabIndex = 43
        Me.lblValueValoreSottoscorta.Text = "........"
        Me.lblValueValoreSottoscorta.Visible = False
        '
        'lblValoreSottoscorta
        '
        Me.lblValoreSottoscorta.AutoSize = True
        Me.lblValoreSottoscorta.Location = New System.Drawing.Point(229, 110)
        Me.lblValoreSottoscorta.Name = "lblValoreSottoscorta"
        Me.lblValoreSottoscorta.Size = New System.Drawing.Size(101, 13)
        Me.lblValoreSottoscorta.TabIndex = 42
        Me.lblValoreSottoscorta.Text = "lblValoreSottoscorta"
        Me.lblValoreSottoscorta.Visible = False
        '
        'lblValueSottoscorta
        '
        Me.lblValueSottoscorta.AutoSize = True
        Me.lblValueSottoscorta.Location = New System.Drawing.Point(119, 110)
        Me.lblValueSottoscorta.Name = "lblValueSottoscorta"
        Me.lblValueSottoscorta.Size = New System.Drawing.Size(31, 13)
        Me.lblValueSottoscorta.TabIndex = 41
        Me.lblValueSottoscorta.Text = "........"
        '
        'lblSottoscorta
        '
        Me.lblSottoscorta.AutoSize = True
        Me.lblSottoscorta.Location = New System.Drawing.Point(3, 110)
        Me.lblSottoscorta.Name = "lblSottoscorta"
        Me.lblSottoscorta.Size = New System.Drawing.Size(71, 13)
        Me.lblSottoscorta.TabIndex = 40
        Me.lblSottoscorta.Text = "lblSottoscorta"
        '
        'lblValueSegnalePompa
        '
        Me.lblValueSegnalePompa.AutoSize = True
        Me.lblValueSegnalePompa.Location = New System.Drawing.Point(345, 35)
        Me.lblValueSegnalePompa.Name = "lblValueSegnalePompa"
        Me.lblValueSegnalePompa.Size = New System.Drawing.Size(31, 13)
        Me.lblValueSegnalePompa.TabIndex = 37
        Me.lblValueSegnalePompa.Text = "........"
        '
        'lblSegnalePompaClone
        '
        Me.lblSegnalePompaClone.AutoSize = True
        Me.lblSegnalePompaClone.Location = New System.Drawing.Point(229, 35)
        Me.lblSegnalePompaClone.Name = "lblSegnalePompaClone"
        Me.lblSegnalePompaClone.Size = New System.Drawing.Size(116, 13)
        Me.lblSegnalePompaClone.TabIndex = 36
        Me.lblSegnalePompaClone.Text = "lblSegnalePompaClone"
        '
        'lblValueStatoTastoClone
        '
        Me.lblValueStatoTastoClone.AutoSize = True
        Me.lblValueStatoTastoClone.Location = New System.Drawing.Point(345, 84)
        Me.lblValueStatoTastoClone.Name = "lblValueStatoTastoClone"
        Me.lblValueStatoTastoClone.Size = New System.Drawing.Size(31, 13)
        Me.lblValueStatoTastoClone.TabIndex = 35
        Me.lblValueStatoTastoClone.Text = "........"
        '
        'lblStatoTastoClone
        '
        Me.lblStatoTastoClone.AutoSize = True
        Me.lblStatoTastoClone.Location = New System.Drawing.Point(229, 84)
        Me.lblStatoTastoClone.Name = "lblStatoTastoClone"
        Me.lblStatoTastoClone.Size = New System.Drawing.Size(96, 13)
        Me.lblStatoTastoClone.TabIndex = 34
        Me.lblStatoTastoClone.Text = "lblStatoTastoClone"
        '
        'lblValueCredito
        '
        Me.lblValueCredito.AutoSize = True
        Me.lblValueCredito.Location = New System.Drawing.Point(119, 84)
        Me.lblValueCredito.Name = "lblValueCredito"
        Me.lblValueCredito.Size = New System.Drawing.Size(31, 13)
        Me.lblValueCredito.TabIndex = 33
        Me.lblValueCredito.Text = "........"
        '
        'lblCredito
        '
        Me.lblCredito.AutoSize = True
        Me.lblCredito.Location = New System.Drawing.Point(3, 84)
        Me.lblCredito.Name = "lblCredito"
        Me.lblCredito.Size = New System.Drawing.Size(50, 13)
        Me.lblCredito.TabIndex = 32
        Me.lblCredito.Text = "lblCredito"
        '
        'lblValueValoreConsumazione
        '
        Me.lblValueValoreConsumazione.AutoSize = True
        Me.lblValueValoreConsumazione.Location = New System.Drawing.Point(345, 59)
        Me.lblValueValoreConsumazione.Name = "lblValueValoreConsumazione"
        Me.lblValueValoreConsumazione.Size = New System.Drawing.Size(31, 13)
        Me.lblValueValoreConsumazione.TabIndex = 31
        Me.lblValueValoreConsumazione.Text = "........"
        Me.lblValueValoreConsumazione.Visible = False
        '
        'lblValoreConsumazione
        '
        Me.lblValoreConsumazione.AutoSize = True
        Me.lblValoreConsumazione.Location = New System.Drawing.Point(229, 59)
        Me.lblValoreConsumazione.Name = "lblValoreConsumazione"
        Me.lblValoreConsumazione.Size = New System.Drawing.Size(116, 13)
        Me.lblValoreConsumazione.TabIndex = 30
        Me.lblValoreConsumazione.Text = "lblValoreConsumazione"
        Me.lblValoreConsumazione.Visible = False
        '
        'lblValueTipoErogazioni
        '
        Me.lblValueTipoErogazioni.AutoSize = True
        Me.lblValueTipoErogazioni.Location = New System.Drawing.Point(119, 59)
        Me.lblValueTipoErogazioni.Name = "lblValueTipoErogazioni"
        Me.lblValueTipoErogazioni.Size = New System.Drawing.Size(31, 13)
        Me.lblValueTipoErogazioni.TabIndex = 29
        Me.lblValueTipoErogazioni.Text = "........"
        '
        'lblTipoErogazioni
        '
        Me.lblTipoErogazioni.AutoSize = True
        Me.lblTipoErogazioni.Location = New System.Drawing.Point(3, 59)
        Me.lblTipoErogazioni.Name = "lblTipoErogazioni"
        Me.lblTipoErogazioni.Size = New System.Drawing.Size(87, 13)
        Me.lblTipoErogazioni.TabIndex = 28
        Me.lblTipoErogazioni.Text = "lblTipoErogazioni"
        '
        'lblValueAntibump
        '
        Me.lblValueAntibump.AutoSize = True
        Me.lblValueAntibump.Location = New System.Drawing.Point(119, 35)
        Me.lblValueAntibump.Name = "lblValueAntibump"
        Me.lblValueAntibump.Size = New System.Drawing.Size(31, 13)
        Me.lblValueAntibump.TabIndex = 25
        Me.lblValueAntibump.Text = "........"
        '
        'lblAntibumpClone
        '
        Me.lblAntibumpClone.AutoSize = True
        Me.lblAntibumpClone.Location = New System.Drawing.Point(3, 35)
        Me.lblAntibumpClone.Name = "lblAntibumpClone"
        Me.lblAntibumpClone.Size = New System.Drawing.Size(88, 13)
        Me.lblAntibumpClone.TabIndex = 24
        Me.lblAntibumpClone.Text = "lblAntibumpClone"
        '
        'lblValueCodiceMacchina
        '
        Me.lblValueCodiceMacchina.AutoSize = True
        Me.lblValueCodiceMacchina.Location = New System.Drawing.Point(119, 10)
        Me.lblValueCodiceMacchina.Name = "lblValueCodiceMacchina"
        Me.lblValueCodiceMacchina.Size = New System.Drawing.Size(31, 13)
        Me.lblValueCodiceMacchina.TabIndex = 23
        Me.lblValueCodiceMacchina.Text = "........"
        '
        'lblCodiceMacchina
        '
        Me.lblCodiceMacchina.AutoSize = True
        Me.lblCodiceMacchina.Location = New System.Drawing.Point(3, 10)
        Me.lblCodiceMacchina.Name = "lblCodiceMacchina"
        Me.lblCodiceMacchina.Size = New System.Drawing.Size(97, 13)
        Me.lblCodiceMacchina.TabIndex = 22
        Me.lblCodiceMacchina.Text = "lblCodiceMacchina"
        '
        'lblValueStatoDeconto
        '
        Me.lblValueStatoDeconto.AutoSize = True
        Me.lblValueStatoDeconto.Location = New System.Drawing.Point(345, 10)
        Me.lblValueStatoDeconto.Name = "lblValueStatoDeconto"
        Me.lblValueStatoDeconto.Size = New System.Drawing.Size(31, 13)
        Me.lblValueStatoDeconto.TabIndex = 45
        Me.lblValueStatoDeconto.Text = "........"
        '
        'lblStatoDeconto
        '
        Me.lblStatoDeconto.AutoSize = True
        Me.lblStatoDeconto.Location = New System.Drawing.Point(229, 10)
        Me.lblStatoDeconto.Name = "lblStatoDeconto"
        Me.lblStatoDeconto.Size = New System.Drawing.Size(83, 13)
        Me.lblStatoDeconto.TabIndex = 44
        Me.lblStatoDeconto.Text = "lblStatoDeconto"
        '
        'lblPompa
        '
        Me.lblPompa.AutoSize = True
        Me.lblPompa.Location = New System.Drawing.Point(3, 135)
        Me.lblPompa.Name = "lblPompa"
        Me.lblPompa.Size = New System.Drawing.Size(50, 13)
        Me.lblPompa.TabIndex = 46
        Me.lblPompa.Text = "lblPompa"
        '
        'lblConteggio
        '
        Me.lblConteggio.AutoSize = True
        Me.lblConteggio.Location = New System.Drawing.Point(229, 135)
        Me.lblConteggio.Name = "lblConteggio"
        Me.lblConteggio.Size = New System.Drawing.Size(65, 13)
        Me.lblConteggio.TabIndex = 47
        Me.lblConteggio.Text = "lblConteggio"
        '
        'bi_clone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblConteggio)
        Me.Controls.Add(Me.lblPompa)
        Me.Controls.Add(Me.lblValueStatoDeconto)
        Me.Controls.Add(Me.lblStatoDeconto)
        Me.Controls.Add(Me.lblValueValoreSottoscorta)
        Me.Controls.Add(Me.lblValoreSottoscorta)
        Me.Controls.Add(Me.lblValueSottoscorta)
        Me.Controls.Add(Me.lblSottoscorta)
        Me.Controls.Add(Me.lblValueSegnalePompa)
        Me.Controls.Add(Me.lblSegnalePompaClone)
        Me.Controls.Add(Me.lblValueStatoTastoClone)
        Me.Controls.Add(Me.lblStatoTastoClone)
        Me.Controls.Add(Me.lblValueCredito)
        Me.Controls.Add(Me.lblCredito)
        Me.Controls.Add(Me.lblValueValoreConsumazione)
        Me.Controls.Add(Me.lblValoreConsumazione)
        Me.Controls.Add(Me.lblValueTipoErogazioni)
        Me.Controls.Add(Me.lblTipoErogazioni)
        Me.Controls.Add(Me.lblValueAntibump)
        Me.Controls.Add(Me.lblAntibumpClone)
        Me.Controls.Add(Me.lblValueCodiceMacchina)
        Me.Controls.Add(Me.lblCodiceMacchina)
        Me.Name = "bi_clone"
        Me.Size = New System.Drawing.Size(791, 310)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblValueValoreSottoscorta As System.Windows.Forms.Label
    Private WithEvents lblValoreSottoscorta As System.Windows.Forms.Label
    Private WithEvents lblValueSottoscorta As System.Windows.Forms.Label
    Private WithEvents lblSottoscorta As System.Windows.Forms.Label
    Private WithEvents lblValueSegnalePompa As System.Windows.Forms.Label
    Private WithEvents lblSegnalePompaClone As System.Windows.Forms.Label
    Private WithEvents lblValueStatoTastoClone As System.Windows.Forms.Label
    Private WithEvents lblStatoTastoClone As System.Windows.Forms.Label
    Private WithEvents lblValueCredito As System.Windows.Forms.Label
    Private WithEvents lblCredito As System.Windows.Forms.Label
    Private WithEvents lblValueValoreConsumazione As System.Windows.Forms.Label
    Private WithEvents lblValoreConsumazione As System.Windows.Forms.Label
    Private WithEvents lblValueTipoErogazioni As System.Windows.Forms.Label
    Private WithEvents lblTipoErogazioni As System.Windows.Forms.Label
    Private WithEvents lblValueAntibump As System.Windows.Forms.Label
    Private WithEvents lblAntibumpClone As System.Windows.Forms.Label
    Private WithEvents lblValueCodiceMacchina As System.Windows.Forms.Label
    Private WithEvents lblCodiceMacchina As System.Windows.Forms.Label
    Private WithEvents lblValueStatoDeconto As System.Windows.Forms.Label
    Private WithEvents lblStatoDeconto As System.Windows.Forms.Label
    Private WithEvents lblPompa As System.Windows.Forms.Label
    Private WithEvents lblConteggio As System.Windows.Forms.Label

End Class
