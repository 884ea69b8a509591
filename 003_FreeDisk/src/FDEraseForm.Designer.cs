namespace FreeDisk
{
	partial class FDEraseForm
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		private void InitializeComponent()
		{
			this.DriveBox = new System.Windows.Forms.ComboBox();
			this.EraseButton = new System.Windows.Forms.Button();
			this.ProgressBar1 = new System.Windows.Forms.ProgressBar();
			this.SuspendLayout();
			//
			// DriveBox
			//
			this.DriveBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.DriveBox.Location = new System.Drawing.Point(3, 3);
			this.DriveBox.Name = "DriveBox";
			this.DriveBox.Size = new System.Drawing.Size(250, 21);
			this.DriveBox.TabIndex = 0;
			//
			// EraseButton
			//
			this.EraseButton.Location = new System.Drawing.Point(259, 2);
			this.EraseButton.Name = "EraseButton";
			this.EraseButton.Size = new System.Drawing.Size(75, 23);
			this.EraseButton.TabIndex = 1;
			this.EraseButton.Text = "Erase";
			this.EraseButton.Click += new System.EventHandler(this.EraseButton_Click);
			//
			// ProgressBar1
			//
			this.ProgressBar1.Location = new System.Drawing.Point(3, 30);
			this.ProgressBar1.Maximum = 1000;
			this.ProgressBar1.Name = "ProgressBar1";
			this.ProgressBar1.Size = new System.Drawing.Size(331, 23);
			this.ProgressBar1.TabIndex = 2;
			//
			// FDEraseForm
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(337, 56);
			this.Controls.Add(this.ProgressBar1);
			this.Controls.Add(this.EraseButton);
			this.Controls.Add(this.DriveBox);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
			this.Name = "FDEraseForm";
			this.ShowIcon = false;
			this.Text = "Free Disk Space Cleaner";
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.FDEraseForm_FormClosing);
			this.Load += new System.EventHandler(this.FDEraseForm_Load);
			this.ResumeLayout(false);
		}

		#endregion

		private System.Windows.Forms.ComboBox DriveBox;
		private System.Windows.Forms.Button EraseButton;
		private System.Windows.Forms.ProgressBar ProgressBar1;
	}
}
