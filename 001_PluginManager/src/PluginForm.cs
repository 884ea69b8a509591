using System;
using System.Windows.Forms;

namespace PluginManager
{
    /// <summary>
    /// Lists the loaded plugins and unloads the chosen one.
    /// </summary>
    public partial class PluginForm : Form
    {
        public PluginForm()
        {
            InitializeComponent();
        }

        // The list is read afresh each time the window is shown.
        private void PluginForm_VisibleChanged(object sender, EventArgs e)
        {
            if (!Visible) return;
            PluginList.Items.Clear();
            foreach (FreeShred.Plugins.FreeShredPlugin Plugin in FreeShred.Plugins.Plugins)
            {
                ListViewItem Item = PluginList.Items.Add(Plugin.Name());
                Item.SubItems.Add(Plugin.MinVersion() + " - " + Plugin.MaxVersion());
                Item.SubItems.Add(Plugin.FilePath);
                Item.Tag = Plugin;
            }
        }

        // The same steps the program takes for a plugin that failed: Close, then out of the list.
        private void UnloadButton_Click(object sender, EventArgs e)
        {
            if (PluginList.SelectedItems.Count == 0) return;
            ListViewItem Item = PluginList.SelectedItems[0];
            FreeShred.Plugins.FreeShredPlugin Plugin = (FreeShred.Plugins.FreeShredPlugin)Item.Tag;
            Plugin.Close();
            FreeShred.Plugins.Plugins.Remove(Plugin);
            PluginList.Items.Remove(Item);
        }

        // Hidden, not closed, so the menu entry can show it again; a close by the owner or at
        // shutdown goes through.
        private void PluginForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (e.CloseReason != CloseReason.UserClosing) return;
            Hide();
            e.Cancel = true;
        }
    }
}
