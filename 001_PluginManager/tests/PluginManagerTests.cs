using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace PluginManager.Tests
{
    /// <summary>
    /// Extras > Plugin Manager, opened from the main window as a user opens it.
    /// </summary>
    public class PluginManagerTests
    {
        // Starts Mono's timer thread now: xunit's runner makes its first timer as the process
        // exits, and Mono crashes (SIGABRT) when it must start that thread during shutdown.
        static PluginManagerTests()
        {
            System.Threading.Tasks.Task.Delay(1).Wait();
        }

        private static ToolStripItem MenuItem(string Text)
        {
            return FreeShred.Plugins.ExtrasMenu.DropDownItems.Cast<ToolStripItem>().FirstOrDefault(Item => Item.Text == Text);
        }

        [Fact]
        public void TheWindowListsThePluginsAndUnloadsTheChosenOne()
        {
            var Window = new FreeShred.Main();
            Window.Show();
            MenuItem("Plugin Manager").PerformClick();
            Form Manager = Application.OpenForms["PluginForm"];
            var List = (ListView)Manager.Controls["PluginList"];
            Assert.Equal(FreeShred.Plugins.Plugins.Select(Plugin => Plugin.FilePath), List.Items.Cast<ListViewItem>().Select(Item => Item.SubItems[2].Text));
            ListViewItem Eraser = List.Items.Cast<ListViewItem>().First(Item => Item.Text == "Internet Eraser");
            Assert.Equal("1.0.0.0 - 2.0.0.0", Eraser.SubItems[1].Text);
            Eraser.Selected = true;
            ((Button)Manager.Controls["UnloadButton"]).PerformClick();
            Assert.DoesNotContain(FreeShred.Plugins.Plugins, Plugin => Plugin.Name() == "Internet Eraser");
            Assert.Null(MenuItem("Internet Eraser"));
            Assert.Equal(2, List.Items.Count);
            Manager.Close();
            Assert.False(Manager.Visible);
            MenuItem("Plugin Manager").PerformClick();
            Assert.True(Manager.Visible);
            // Only a user's close is turned into a hide: the open window lets the program exit.
            var Exiting = new System.ComponentModel.CancelEventArgs();
            Application.Exit(Exiting);
            Assert.False(Exiting.Cancel);
        }
    }
}
