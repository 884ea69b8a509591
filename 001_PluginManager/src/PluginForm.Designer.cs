namespace PluginManager
{
    partial class PluginForm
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
            this.PluginList = new System.Windows.Forms.ListView();
            this.NameColumn = new System.Windows.Forms.ColumnHeader();
            this.VersionColumn = new System.Windows.Forms.ColumnHeader();
            this.FileColumn = new System.Windows.Forms.ColumnHeader();
            this.UnloadButton = new System.Windows.Forms.Button();
            this.SuspendLayout();
            //
            // PluginList
            //
            this.PluginList.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] { this.NameColumn, this.VersionColumn, this.FileColumn });
            this.PluginList.FullRowSelect = true;
            this.PluginList.HideSelection = false;
            this.PluginList.Location = new System.Drawing.Point(3, 3);
            this.PluginList.MultiSelect = false;
            this.PluginList.Name = "PluginList";
            this.PluginList.Size = new System.Drawing.Size(598, 160);
            this.PluginList.TabIndex = 0;
            this.PluginList.View = System.Windows.Forms.View.Details;
            //
            // NameColumn
            //
            this.NameColumn.Text = "Name";
            this.NameColumn.Width = 130;
            //
            // VersionColumn
            //
            this.VersionColumn.Text = "Versions";
            this.VersionColumn.Width = 120;
            //
            // FileColumn
            //
            this.FileColumn.Text = "File";
            this.FileColumn.Width = 340;
            //
            // UnloadButton
            //
            this.UnloadButton.Location = new System.Drawing.Point(526, 169);
            this.UnloadButton.Name = "UnloadButton";
            this.UnloadButton.Size = new System.Drawing.Size(75, 23);
            this.UnloadButton.TabIndex = 1;
            this.UnloadButton.Text = "Unload";
            this.UnloadButton.Click += new System.EventHandler(this.UnloadButton_Click);
            //
            // PluginForm
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(604, 195);
            this.Controls.Add(this.UnloadButton);
            this.Controls.Add(this.PluginList);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "PluginForm";
            this.ShowIcon = false;
            this.Text = "Plugin Manager";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.PluginForm_FormClosing);
            this.VisibleChanged += new System.EventHandler(this.PluginForm_VisibleChanged);
            this.ResumeLayout(false);
        }

        #endregion

        private System.Windows.Forms.ListView PluginList;
        private System.Windows.Forms.ColumnHeader NameColumn;
        private System.Windows.Forms.ColumnHeader VersionColumn;
        private System.Windows.Forms.ColumnHeader FileColumn;
        private System.Windows.Forms.Button UnloadButton;
    }
}
