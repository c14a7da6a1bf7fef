<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bi_update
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
        Me.GbFwUpdate = New System.Windows.Forms.GroupBox()
        Me.cmdFileDisco = New System.Windows.Forms.Button()
        Me.lbldevicetoupdate = New System.Windows.Forms.Label()
        Me.cmbModelli = New System.Windows.Forms.ComboBox()
        Me.lblBipSerial = New System.Windows.Forms.Label()
        Me.lblBipSerialValue = New System.Windows.Forms.Label()
        Me.lblFlashFwValue = New System.Windows.Forms.Label()
        Me.lblFlashFw = New System.Windows.Forms.Label()
        Me.lblBiSerialValue = New System.Windows.Forms.Label()
        Me.lblBiSerial = New System.Windows.Forms.Label()
        Me.lblBipFwVersionValue = New System.Windows.Forms.Label()
        Me.lblBipFwVersion = New System.Windows.Forms.Label()
        Me.lblBiFwVersionValue = New System.Windows.Forms.Label()
        Me.lblBiFwVersion = New System.Windows.Forms.Label()
        Me.cmdGetInfo = New System.Windows.Forms.Button()
        Me.cmdComando9 = New System.Windows.Forms.Button()
        Me.lblLoaded = New System.Windows.Forms.Label()
        Me.GbFwUpdate.SuspendLayout()
        Me.SuspendLayout()
        '
        'GbFwUpdate
        '
        Me.GbFwUpdate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GbFwUpdate.Controls.Add(Me.lblLoaded)
        Me.GbFwUpdate.Controls.Add(Me.cmdFileDisco)
        Me.GbFwUpdate.Controls.Add(Me.lbldevicetoupdate)
        Me.GbFwUpdate.Controls.Add(Me.cmbModelli)
        Me.GbFwUpdate.Location = New System.Drawing.Point(15, 108)
        Me.GbFwUpdate.Name = "GbFwUpdate"
        Me.GbFwUpdate.Size = New System.Drawing.Size(763, 186)
        Me.GbFwUpdate.TabIndex = 8
        Me.GbFwUpdate.TabStop = False
        Me.GbFwUpdate.Text = "GroupBox1"
        '
        'cmdFileDisco
        '
        Me.cmdFileDisco.Location = New System.Drawing.Point(265, 31)
        Me.cmdFileDisco.Name = "cmdFileDisco"
        Me.cmdFileDisco.Size = New System.Drawing.Size(127, 23)
        Me.cmdFileDisco.TabIndex = 10
        Me.cmdFileDisco.Text = "Scegli"
        Me.cmdFileDisco.UseVisualStyleBackColor = True
        '
        'lbldevicetoupdate
        '
        Me.lbldevicetoupdate.AutoSize = True
        Me.lbldevicetoupdate.Location = New System.Drawing.Point(6, 16)
        Me.lbldevicetoupdate.Name = "lbldevicetoupdate"
        Me.lbldevicetoupdate.Size = New System.Drawing.Size(91, 13)
        Me.lbldevicetoupdate.TabIndex = 9
        Me.lbldevicetoupdate.Text = "lbldevicetoupdate"
        '
        'cmbModelli
        '
        Me.cmbModelli.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModelli.FormattingEnabled = True
        Me.cmbModelli.Location = New System.Drawing.Point(9, 32)
        Me.cmbModelli.Name = "cmbModelli"
        Me.cmbModelli.Size = New System.Drawing.Size(239, 21)
        Me.cmbModelli.TabIndex = 8
        '
        'lblBipSerial
        '
        Me.lblBipSerial.AutoSize = True
        Me.lblBipSerial.Location = New System.Drawing.Point(12, 9)
        Me.lblBipSerial.Name = "lblBipSerial"
        Me.lblBipSerial.Size = New System.Drawing.Size(58, 13)
        Me.lblBipSerial.TabIndex = 9
        Me.lblBipSerial.Text = "lblBipSerial"
        '
        'lblBipSerialValue
        '
        Me.lblBipSerialValue.AutoSize = True
        Me.lblBipSerialValue.Location = New System.Drawing.Point(161, 9)
        Me.lblBipSerialValue.Name = "lblBipSerialValue"
        Me.lblBipSerialValue.Size = New System.Drawing.Size(85, 13)
        Me.lblBipSerialValue.TabIndex = 10
        Me.lblBipSerialValue.Text = "lblBipSerialValue"
        '
        'lblFlashFwValue
        '
        Me.lblFlashFwValue.AutoSize = True
        Me.lblFlashFwValue.Location = New System.Drawing.Point(161, 50)
        Me.lblFlashFwValue.Name = "lblFlashFwValue"
        Me.lblFlashFwValue.Size = New System.Drawing.Size(83, 13)
        Me.lblFlashFwValue.TabIndex = 12
        Me.lblFlashFwValue.Text = "lblFlashFwValue"
        '
        'lblFlashFw
        '
        Me.lblFlashFw.AutoSize = True
        Me.lblFlashFw.Location = New System.Drawing.Point(12, 50)
        Me.lblFlashFw.Name = "lblFlashFw"
        Me.lblFlashFw.Size = New System.Drawing.Size(56, 13)
        Me.lblFlashFw.TabIndex = 11
        Me.lblFlashFw.Text = "lblFlashFw"
        '
        'lblBiSerialValue
        '
        Me.lblBiSerialValue.AutoSize = True
        Me.lblBiSerialValue.Location = New System.Drawing.Point(161, 73)
        Me.lblBiSerialValue.Name = "lblBiSerialValue"
        Me.lblBiSerialValue.Size = New System.Drawing.Size(79, 13)
        Me.lblBiSerialValue.TabIndex = 14
        Me.lblBiSerialValue.Text = "lblBiSerialValue"
        '
        'lblBiSerial
        '
        Me.lblBiSerial.AutoSize = True
        Me.lblBiSerial.Location = New System.Drawing.Point(12, 73)
        Me.lblBiSerial.Name = "lblBiSerial"
        Me.lblBiSerial.Size = New System.Drawing.Size(52, 13)
        Me.lblBiSerial.TabIndex = 13
        Me.lblBiSerial.Text = "lblBiSerial"
        '
        'lblBipFwVersionValue
        '
        Me.lblBipFwVersionValue.AutoSize = True
        Me.lblBipFwVersionValue.Location = New System.Drawing.Point(161, 22)
        Me.lblBipFwVersionValue.Name = "lblBipFwVersionValue"
        Me.lblBipFwVersionValue.Size = New System.Drawing.Size(108, 13)
        Me.lblBipFwVersionValue.TabIndex = 16
        Me.lblBipFwVersionValue.Text = "lblBipFwVersionValue"
        '
        'lblBipFwVersion
        '
        Me.lblBipFwVersion.AutoSize = True
        Me.lblBipFwVersion.Location = New System.Drawing.Point(12, 22)
        Me.lblBipFwVersion.Name = "lblBipFwVersion"
        Me.lblBipFwVersion.Size = New System.Drawing.Size(81, 13)
        Me.lblBipFwVersion.TabIndex = 15
        Me.lblBipFwVersion.Text = "lblBipFwVersion"
        '
        'lblBiFwVersionValue
        '
        Me.lblBiFwVersionValue.AutoSize = True
        Me.lblBiFwVersionValue.Location = New System.Drawing.Point(161, 86)
        Me.lblBiFwVersionValue.Name = "lblBiFwVersionValue"
        Me.lblBiFwVersionValue.Size = New System.Drawing.Size(102, 13)
        Me.lblBiFwVersionValue.TabIndex = 18
        Me.lblBiFwVersionValue.Text = "lblBiFwVersionValue"
        '
        'lblBiFwVersion
        '
        Me.lblBiFwVersion.AutoSize = True
        Me.lblBiFwVersion.Location = New System.Drawing.Point(12, 86)
        Me.lblBiFwVersion.Name = "lblBiFwVersion"
        Me.lblBiFwVersion.Size = New System.Drawing.Size(75, 13)
        Me.lblBiFwVersion.TabIndex = 17
        Me.lblBiFwVersion.Text = "lblBiFwVersion"
        '
        'cmdGetInfo
        '
        Me.cmdGetInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGetInfo.Location = New System.Drawing.Point(667, 4)
        Me.cmdGetInfo.Name = "cmdGetInfo"
        Me.cmdGetInfo.Size = New System.Drawing.Size(121, 23)
        Me.cmdGetInfo.TabIndex = 56
        Me.cmdGetInfo.Text = "Invia BipReady"
        Me.cmdGetInfo.UseVisualStyleBackColor = True
        '
        'cmdComando9
        '
        Me.cmdComando9.Location = New System.Drawing.Point(313, 76)
        Me.cmdComando9.Name = "cmdComando9"
        Me.cmdComando9.Size = New System.Drawing.Size(127, 23)
        Me.cmdComando9.TabIndex = 57
        Me.cmdComando9.Text = "Invia Comando &H9"
        Me.cmdComando9.UseVisualStyleBackColor = True
        '
        'lblLoaded
        '
        Me.lblLoaded.AutoSize = True
        Me.lblLoaded.Location = New System.Drawing.Point(9, 60)
        Me.lblLoaded.Name = "lblLoaded"
        Me.lblLoaded.Size = New System.Drawing.Size(39, 13)
        Me.lblLoaded.TabIndex = 11
        Me.lblLoaded.Text = "Label1"
        '
        'bi_update
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdComando9)
        Me.Controls.Add(Me.cmdGetInfo)
        Me.Controls.Add(Me.lblBiFwVersionValue)
        Me.Controls.Add(Me.lblBiFwVersion)
        Me.Controls.Add(Me.lblBipFwVersionValue)
        Me.Controls.Add(Me.lblBipFwVersion)
        Me.Controls.Add(Me.lblBiSerialValue)
        Me.Controls.Add(Me.lblBiSerial)
        Me.Controls.Add(Me.lblFlashFwValue)
        Me.Controls.Add(Me.lblFlashFw)
        Me.Controls.Add(Me.lblBipSerialValue)
        Me.Controls.Add(Me.lblBipSerial)
        Me.Controls.Add(Me.GbFwUpdate)
        Me.Name = "bi_update"
        Me.Size = New System.Drawing.Size(791, 310)
        Me.GbFwUpdate.ResumeLayout(False)
        Me.GbFwUpdate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GbFwUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFileDisco As System.Windows.Forms.Button
    Friend WithEvents lbldevicetoupdate As System.Windows.Forms.Label
    Friend WithEvents cmbModelli As System.Windows.Forms.ComboBox
    Friend WithEvents lblBipSerial As System.Windows.Forms.Label
    Friend WithEvents lblBipSerialValue As System.Windows.Forms.Label
    Friend WithEvents lblFlashFwValue As System.Windows.Forms.Label
    Friend WithEvents lblFlashFw As System.Windows.Forms.Label
    Friend WithEvents lblBiSerialValue As System.Windows.Forms.Label
    Friend WithEvents lblBiSerial As System.Windows.Forms.Label
    Friend WithEvents lblBipFwVersionValue As System.Windows.Forms.Label
    Friend WithEvents lblBipFwVersion As System.Windows.Forms.Label
    Friend WithEvents lblBiFwVersionValue As System.Windows.Forms.Label
    Friend WithEvents lblBiFwVersion As System.Windows.Forms.Label
    Friend WithEvents cmdGetInfo As System.Windows.Forms.Button
    Friend WithEvents cmdComando9 As System.Windows.Forms.Button
    Friend WithEvents lblLoaded As System.Windows.Forms.Label

End Class
