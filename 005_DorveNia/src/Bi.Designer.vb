<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Bi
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
        Me.components = New System.ComponentModel.Container()
        Me.pnlAlertProgramming = New System.Windows.Forms.Panel()
        Me.pgbInprogrammazione = New System.Windows.Forms.ProgressBar()
        Me.lblInProgrammazione = New System.Windows.Forms.Label()
        Me.pnlProfili = New System.Windows.Forms.Panel()
        Me.txtProgMultipla = New System.Windows.Forms.NumericUpDown()
        Me.lblProgMultipla = New System.Windows.Forms.Label()
        Me.lblActiveProfile = New System.Windows.Forms.Label()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.pctUsb = New System.Windows.Forms.PictureBox()
        Me.btnConferma = New System.Windows.Forms.Button()
        Me.tmrConnection = New System.Windows.Forms.Timer(Me.components)
        Me.pnlAlertProgramming.SuspendLayout()
        CType(Me.txtProgMultipla, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctUsb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlAlertProgramming
        '
        Me.pnlAlertProgramming.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAlertProgramming.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlAlertProgramming.Controls.Add(Me.pgbInprogrammazione)
        Me.pnlAlertProgramming.Controls.Add(Me.lblInProgrammazione)
        Me.pnlAlertProgramming.Location = New System.Drawing.Point(95, 345)
        Me.pnlAlertProgramming.Name = "pnlAlertProgramming"
        Me.pnlAlertProgramming.Size = New System.Drawing.Size(613, 56)
        Me.pnlAlertProgramming.TabIndex = 46
        Me.pnlAlertProgramming.Visible = False
        '
        'pgbInprogrammazione
        '
        Me.pgbInprogrammazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbInprogrammazione.Location = New System.Drawing.Point(5, 20)
        Me.pgbInprogrammazione.MarqueeAnimationSpeed = 25
        Me.pgbInprogrammazione.Name = "pgbInprogrammazione"
        Me.pgbInprogrammazione.Size = New System.Drawing.Size(602, 23)
        Me.pgbInprogrammazione.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pgbInprogrammazione.TabIndex = 1
        '
        'lblInProgrammazione
        '
        Me.lblInProgrammazione.AutoSize = True
        Me.lblInProgrammazione.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInProgrammazione.Location = New System.Drawing.Point(7, 3)
        Me.lblInProgrammazione.Name = "lblInProgrammazione"
        Me.lblInProgrammazione.Size = New System.Drawing.Size(136, 14)
        Me.lblInProgrammazione.TabIndex = 0
        Me.lblInProgrammazione.Text = "lblInProgrammazione"
        '
        'pnlProfili
        '
        Me.pnlProfili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlProfili.Location = New System.Drawing.Point(6, 29)
        Me.pnlProfili.Name = "pnlProfili"
        Me.pnlProfili.Size = New System.Drawing.Size(791, 310)
        Me.pnlProfili.TabIndex = 49
        '
        'txtProgMultipla
        '
        Me.txtProgMultipla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProgMultipla.Location = New System.Drawing.Point(694, 5)
        Me.txtProgMultipla.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.txtProgMultipla.Name = "txtProgMultipla"
        Me.txtProgMultipla.Size = New System.Drawing.Size(70, 20)
        Me.txtProgMultipla.TabIndex = 51
        Me.txtProgMultipla.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblProgMultipla
        '
        Me.lblProgMultipla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProgMultipla.AutoSize = True
        Me.lblProgMultipla.Location = New System.Drawing.Point(553, 9)
        Me.lblProgMultipla.Name = "lblProgMultipla"
        Me.lblProgMultipla.Size = New System.Drawing.Size(75, 13)
        Me.lblProgMultipla.TabIndex = 50
        Me.lblProgMultipla.Text = "lblProgMultipla"
        '
        'lblActiveProfile
        '
        Me.lblActiveProfile.AutoSize = True
        Me.lblActiveProfile.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActiveProfile.Location = New System.Drawing.Point(5, 1)
        Me.lblActiveProfile.Name = "lblActiveProfile"
        Me.lblActiveProfile.Size = New System.Drawing.Size(69, 22)
        Me.lblActiveProfile.TabIndex = 53
        Me.lblActiveProfile.Text = "Label1"
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.Image = Global.DorveNia.My.Resources.Resources.Cancel1
        Me.btnAnnulla.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAnnulla.Location = New System.Drawing.Point(6, 343)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(83, 60)
        Me.btnAnnulla.TabIndex = 54
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnnulla.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'pctUsb
        '
        Me.pctUsb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctUsb.Image = Global.DorveNia.My.Resources.Resources.NO_USB24
        Me.pctUsb.Location = New System.Drawing.Point(772, 3)
        Me.pctUsb.Name = "pctUsb"
        Me.pctUsb.Size = New System.Drawing.Size(25, 25)
        Me.pctUsb.TabIndex = 52
        Me.pctUsb.TabStop = False
        '
        'btnConferma
        '
        Me.btnConferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConferma.Enabled = False
        Me.btnConferma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConferma.Image = Global.DorveNia.My.Resources.Resources.Programma1
        Me.btnConferma.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnConferma.Location = New System.Drawing.Point(714, 343)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(83, 60)
        Me.btnConferma.TabIndex = 47
        Me.btnConferma.Text = "Programma"
        Me.btnConferma.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConferma.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnConferma.UseVisualStyleBackColor = True
        '
        'tmrConnection
        '
        Me.tmrConnection.Interval = 1100
        '
        'Bi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnAnnulla)
        Me.Controls.Add(Me.lblActiveProfile)
        Me.Controls.Add(Me.pctUsb)
        Me.Controls.Add(Me.txtProgMultipla)
        Me.Controls.Add(Me.lblProgMultipla)
        Me.Controls.Add(Me.pnlProfili)
        Me.Controls.Add(Me.btnConferma)
        Me.Controls.Add(Me.pnlAlertProgramming)
        Me.Name = "Bi"
        Me.Size = New System.Drawing.Size(800, 404)
        Me.pnlAlertProgramming.ResumeLayout(False)
        Me.pnlAlertProgramming.PerformLayout()
        CType(Me.txtProgMultipla, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctUsb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents pnlAlertProgramming As System.Windows.Forms.Panel
    Private WithEvents pgbInprogrammazione As System.Windows.Forms.ProgressBar
    Private WithEvents lblInProgrammazione As System.Windows.Forms.Label
    Friend WithEvents pnlProfili As System.Windows.Forms.Panel
    Friend WithEvents pctUsb As System.Windows.Forms.PictureBox
    Friend WithEvents lblActiveProfile As System.Windows.Forms.Label
    Private WithEvents tmrConnection As System.Windows.Forms.Timer
    Friend WithEvents btnConferma As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents txtProgMultipla As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblProgMultipla As System.Windows.Forms.Label

End Class
