namespace UpdateManager
{
	public partial class frmMain : System.Windows.Forms.Form
	{
		#region partial

		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.Button btnCancel;
		private System.Windows.Forms.Button btnNext;
		private System.Windows.Forms.TextBox textBox1;
		private System.Windows.Forms.ProgressBar progressBar1;
		private System.Windows.Forms.Button expressButton;
		private System.Windows.Forms.Button compactButton;
		private System.Windows.Forms.Button expresseStoreButton;
		private System.Windows.Forms.Button compactStoreButton;
		private System.Windows.Forms.CheckBox ignoraVersioneCheckBox;

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

        #region Codice generato da Progettazione Windows Form

        /// <summary>
        /// Metodo necessario per il supporto della finestra di progettazione. Non modificare
        /// il contenuto del metodo con l'editor di codice.
        /// </summary>
        private void InitializeComponent()
		{
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnNext = new System.Windows.Forms.Button();
            this.textBox1 = new System.Windows.Forms.TextBox();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.expressButton = new System.Windows.Forms.Button();
            this.compactButton = new System.Windows.Forms.Button();
            this.expresseStoreButton = new System.Windows.Forms.Button();
            this.compactStoreButton = new System.Windows.Forms.Button();
            this.ignoraVersioneCheckBox = new System.Windows.Forms.CheckBox();
            this.SuspendLayout();
            // 
            // btnCancel
            // 
            this.btnCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnCancel.AutoSize = true;
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.btnCancel.Location = new System.Drawing.Point(473, 324);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.btnCancel.Size = new System.Drawing.Size(78, 22);
            this.btnCancel.TabIndex = 4;
            this.btnCancel.Text = "Annulla";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnNext
            // 
            this.btnNext.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnNext.AutoSize = true;
            this.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System;
            this.btnNext.Location = new System.Drawing.Point(389, 324);
            this.btnNext.Name = "btnNext";
            this.btnNext.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.btnNext.Size = new System.Drawing.Size(78, 22);
            this.btnNext.TabIndex = 3;
            this.btnNext.Text = "Next";
            this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
            // 
            // textBox1
            // 
            this.textBox1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBox1.Location = new System.Drawing.Point(12, 12);
            this.textBox1.Multiline = true;
            this.textBox1.Name = "textBox1";
            this.textBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.textBox1.Size = new System.Drawing.Size(530, 282);
            this.textBox1.TabIndex = 5;
            // 
            // progressBar1
            // 
            this.progressBar1.Location = new System.Drawing.Point(12, 300);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(530, 15);
            this.progressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous;
            this.progressBar1.TabIndex = 6;
            // 
            // expressButton
            // 
            this.expressButton.Enabled = false;
            this.expressButton.Location = new System.Drawing.Point(12, 319);
            this.expressButton.Name = "expressButton";
            this.expressButton.Size = new System.Drawing.Size(56, 20);
            this.expressButton.TabIndex = 7;
            this.expressButton.Text = "Express";
            this.expressButton.UseVisualStyleBackColor = true;
            this.expressButton.Visible = false;
            this.expressButton.Click += new System.EventHandler(this.expressButton_Click);
            // 
            // compactButton
            // 
            this.compactButton.Enabled = false;
            this.compactButton.Location = new System.Drawing.Point(68, 319);
            this.compactButton.Name = "compactButton";
            this.compactButton.Size = new System.Drawing.Size(63, 20);
            this.compactButton.TabIndex = 8;
            this.compactButton.Text = "Compact";
            this.compactButton.UseVisualStyleBackColor = true;
            this.compactButton.Visible = false;
            this.compactButton.Click += new System.EventHandler(this.compactButton_Click);
            // 
            // expresseStoreButton
            // 
            this.expresseStoreButton.Enabled = false;
            this.expresseStoreButton.Location = new System.Drawing.Point(131, 319);
            this.expresseStoreButton.Name = "expresseStoreButton";
            this.expresseStoreButton.Size = new System.Drawing.Size(83, 20);
            this.expresseStoreButton.TabIndex = 9;
            this.expresseStoreButton.Text = "Express Store";
            this.expresseStoreButton.UseVisualStyleBackColor = true;
            this.expresseStoreButton.Visible = false;
            this.expresseStoreButton.Click += new System.EventHandler(this.expresseStoreButton_Click);
            // 
            // compactStoreButton
            // 
            this.compactStoreButton.Enabled = false;
            this.compactStoreButton.Location = new System.Drawing.Point(214, 319);
            this.compactStoreButton.Name = "compactStoreButton";
            this.compactStoreButton.Size = new System.Drawing.Size(89, 20);
            this.compactStoreButton.TabIndex = 10;
            this.compactStoreButton.Text = "Compact Store";
            this.compactStoreButton.UseVisualStyleBackColor = true;
            this.compactStoreButton.Visible = false;
            this.compactStoreButton.Click += new System.EventHandler(this.compactStoreButton_Click);
            // 
            // ignoraVersioneCheckBox
            // 
            this.ignoraVersioneCheckBox.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F);
            this.ignoraVersioneCheckBox.Location = new System.Drawing.Point(309, 317);
            this.ignoraVersioneCheckBox.Name = "ignoraVersioneCheckBox";
            this.ignoraVersioneCheckBox.Size = new System.Drawing.Size(74, 30);
            this.ignoraVersioneCheckBox.TabIndex = 11;
            this.ignoraVersioneCheckBox.Text = "Ignora N° Versione";
            this.ignoraVersioneCheckBox.UseVisualStyleBackColor = true;
            // 
            // frmMain
            // 
            this.AcceptButton = this.btnNext;
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(554, 349);
            this.Controls.Add(this.ignoraVersioneCheckBox);
            this.Controls.Add(this.compactStoreButton);
            this.Controls.Add(this.expresseStoreButton);
            this.Controls.Add(this.compactButton);
            this.Controls.Add(this.expressButton);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.textBox1);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnNext);
            this.DoubleBuffered = true;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.KeyPreview = true;
            this.MinimizeBox = false;
            this.Name = "frmMain";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Aggiornamento Manuale";
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmMain_KeyDown);
            this.ResumeLayout(false);
            this.PerformLayout();

		}

        #endregion F

		#endregion
	}
}
