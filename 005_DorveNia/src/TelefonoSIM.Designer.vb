<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TelefonoSIM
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
        Me.cmdConferma = New System.Windows.Forms.Button()
        Me.txttelefono = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.cmbPrefissoSIM = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'cmdConferma
        '
        Me.cmdConferma.Location = New System.Drawing.Point(231, 98)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.Size = New System.Drawing.Size(108, 23)
        Me.cmdConferma.TabIndex = 0
        Me.cmdConferma.Text = "Conferma"
        Me.cmdConferma.UseVisualStyleBackColor = True
        '
        'txttelefono
        '
        Me.txttelefono.Location = New System.Drawing.Point(113, 100)
        Me.txttelefono.Name = "txttelefono"
        Me.txttelefono.Size = New System.Drawing.Size(112, 20)
        Me.txttelefono.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(213, 65)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Confermando il numero della SIM o" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "inserendone uno nuovo, risparmiamo di " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "doverlo fare sul portale!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Un dispositivo den" & _
            "za un numero di telefono " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "associato non può funzionare." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Conferma il numero della SIM"
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Location = New System.Drawing.Point(231, 38)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(108, 23)
        Me.cmdAnnulla.TabIndex = 12
        Me.cmdAnnulla.Text = "Lo faccio sul web"
        Me.cmdAnnulla.UseVisualStyleBackColor = True
        '
        'cmbPrefissoSIM
        '
        Me.cmbPrefissoSIM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrefissoSIM.DropDownWidth = 180
        Me.cmbPrefissoSIM.FormattingEnabled = True
        Me.cmbPrefissoSIM.Location = New System.Drawing.Point(12, 99)
        Me.cmbPrefissoSIM.Name = "cmbPrefissoSIM"
        Me.cmbPrefissoSIM.Size = New System.Drawing.Size(95, 21)
        Me.cmbPrefissoSIM.TabIndex = 62
        '
        'TelefonoSIM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 125)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbPrefissoSIM)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.txttelefono)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdConferma)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "TelefonoSIM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TelefonoSIM"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdConferma As System.Windows.Forms.Button
    Friend WithEvents txttelefono As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmbPrefissoSIM As System.Windows.Forms.ComboBox
End Class
