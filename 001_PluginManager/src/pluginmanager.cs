/*
 * Adds a "Plugin Manager" item to the FreeShred Extras menu and shows one shared PluginForm when
 * it is clicked. Start must run first to create the item; Close removes it and disposes the form,
 * which is not recreated.
 */
using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace PluginManager
{
    public class PluginManager : FreeShred.Plugins.FreeShredPlugin
    {
        [AccessedThroughProperty("MenuButton")]
        private ToolStripMenuItem _MenuButton;
        public PluginForm Manager = new PluginForm();
        string File = "";

        public virtual ToolStripMenuItem MenuButton
        {
            get { return _MenuButton; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Unhooks the handler from any previous item before hooking the new one, so a
                // replaced item no longer opens the form.
                EventHandler eventValue = MenuButton_Click;
                if (_MenuButton != null)
                {
                    _MenuButton.Click -= eventValue;
                }

                _MenuButton = value;
                if (_MenuButton != null)
                {
                    _MenuButton.Click += eventValue;
                }
            }
        }

        public void Close()
        {
            FreeShred.Plugins.ExtrasMenu.DropDownItems.Remove(MenuButton);
            Manager.Close();
            Manager.Dispose();
        }

        public Version MaxVersion() => new Version(int.MaxValue, int.MaxValue, int.MaxValue, int.MaxValue);

        public Version MinVersion() => new Version(1, 0, 0, 0);
        public string Name() => "Plugin Manager";

        public void Start()
        {
            MenuButton = (ToolStripMenuItem)FreeShred.Plugins.ExtrasMenu.DropDownItems.Add("Plugin Manager");
        }

        public String FilePath
        {
            get => File;
            set => File = value;
        }

        #region Methods

        #region Events


        private void MenuButton_Click(object sender, EventArgs e)
        {
            // Any exception from Show is swallowed and the existing form is activated instead.
            try
            {
                Manager.Show(FreeShred.Plugins.MainForm);
            }
            catch (Exception)
            {
                Manager.Activate();
            }
        }


        #endregion
        #endregion
    }

}
