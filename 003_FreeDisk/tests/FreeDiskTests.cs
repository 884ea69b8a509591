using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace FreeDisk.Tests
{
    /// <summary>
    /// Extras > Free Disk Space Cleaner on a small drive: an 8 MB ext4 image mounted through a
    /// loop device (as root).
    /// </summary>
    public class FreeDiskTests : IDisposable
    {
        private readonly string Image = Path.GetTempFileName();
        private readonly string Mount = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "small")).FullName;

        // Starts Mono's timer thread now: xunit's runner makes its first timer as the process
        // exits, and Mono crashes (SIGABRT) when it must start that thread during shutdown.
        static FreeDiskTests()
        {
            System.Threading.Tasks.Task.Delay(1).Wait();
        }

        public FreeDiskTests()
        {
            Run("dd", "if=/dev/zero of=" + Image + " bs=1M count=8");
            Run("mkfs.ext4", "-q -F " + Image);
            Run("mount", "-o loop " + Image + " " + Mount);
        }

        public void Dispose()
        {
            Run("umount", Mount);
            File.Delete(Image);
        }

        private static void Run(string Command, string Arguments)
        {
            using (Process Process = Process.Start(new ProcessStartInfo(Command, Arguments) { UseShellExecute = false }))
            {
                Process.WaitForExit();
                Assert.Equal(0, Process.ExitCode);
            }
        }

        [Fact]
        public void EraseFillsTheDriveThenFreesItAndCloseDeletesALeftoverEraseTemp()
        {
            string EraseTemp = Path.Combine(Mount, "EraseTemp");
            long FreeSpace = new DriveInfo(Mount).AvailableFreeSpace;
            var Window = new FreeShred.Main();
            Window.Show();
            FreeShred.Plugins.ExtrasMenu.DropDownItems.Cast<ToolStripItem>().First(Item => Item.Text == "Free Disk Space Cleaner").PerformClick();
            Form Cleaner = Application.OpenForms["FDEraseForm"];
            var Drives = (ComboBox)Cleaner.Controls["DriveBox"];
            Drives.SelectedItem = Drives.Items.Cast<DriveInfo>().First(Drive => Drive.RootDirectory.FullName == Mount);
            ((Button)Cleaner.Controls["EraseButton"]).PerformClick();
            var Progress = (ProgressBar)Cleaner.Controls["ProgressBar1"];
            Assert.Equal(Progress.Maximum, Progress.Value);
            Assert.False(Directory.Exists(EraseTemp));
            Assert.Equal(FreeSpace, new DriveInfo(Mount).AvailableFreeSpace);
            // Only a user's close is turned into a hide: the open window lets the program exit.
            var Exiting = new System.ComponentModel.CancelEventArgs();
            Application.Exit(Exiting);
            Assert.False(Exiting.Cancel);

            Directory.CreateDirectory(Path.Combine(EraseTemp, "left"));
            FreeShred.Plugins.Plugins.First(Plugin => Plugin.Name() == "Free Disk Space Cleaner").Close();
            Assert.False(Directory.Exists(EraseTemp));
        }
    }
}
