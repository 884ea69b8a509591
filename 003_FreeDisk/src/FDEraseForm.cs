using System;
using System.IO;
using System.Windows.Forms;

namespace FreeDisk
{
	/// <summary>
	/// Fills a drive's free space with random data in EraseTemp at its root, then deletes it.
	/// </summary>
	public partial class FDEraseForm : Form
	{
		// Cleared by Stop or by the plugin's Close to end a wipe in progress.
		public bool Running;

		public FDEraseForm()
		{
			InitializeComponent();
		}

		private void FDEraseForm_Load(object sender, EventArgs e)
		{
			foreach (DriveInfo Drive in DriveInfo.GetDrives())
			{
				if (Drive.IsReady)
				{
					DriveBox.Items.Add(Drive);
				}
			}
			if (DriveBox.Items.Count > 0)
			{
				DriveBox.SelectedIndex = 0;
			}
		}

		private void EraseButton_Click(object sender, EventArgs e)
		{
			if (Running)
			{
				Running = false;
				return;
			}
			DriveInfo Drive = DriveBox.SelectedItem as DriveInfo;
			if (Drive == null)
			{
				return;
			}
			string Folder = Path.Combine(Drive.RootDirectory.FullName, "EraseTemp");
			long FreeSpace = Drive.AvailableFreeSpace;
			byte[] Buffer = new byte[1048576];
			Random RandomNumbers = new Random();
			Running = true;
			EraseButton.Text = "Stop";
			ProgressBar1.Value = 0;
			Directory.CreateDirectory(Folder);
			try
			{
				// Files of at most 64 MB each, so no file system's file size limit is reached.
				for (int FileCounter = 0; Running && Drive.AvailableFreeSpace > 0; FileCounter++)
				{
					using (FileStream Stream = new FileStream(Path.Combine(Folder, FileCounter.ToString()), FileMode.Create, FileAccess.Write, FileShare.None, 4096, FileOptions.WriteThrough))
					{
						for (int Chunk = 0; Chunk < 64 && Running && Drive.AvailableFreeSpace > 0; Chunk++)
						{
							RandomNumbers.NextBytes(Buffer);
							Stream.Write(Buffer, 0, (int)Math.Min(Buffer.Length, Drive.AvailableFreeSpace));
							Stream.Flush();
							ProgressBar1.Value = (int)(ProgressBar1.Maximum * Math.Max(0, FreeSpace - Drive.AvailableFreeSpace) / FreeSpace);
							Application.DoEvents();
						}
					}
				}
			}
			catch (IOException)
			{
				// The drive is full.
			}
			Directory.Delete(Folder, true);
			Running = false;
			EraseButton.Text = "Erase";
		}

		// Hidden, not closed, so the menu entry can show it again; a close by the owner or at
		// shutdown goes through.
		private void FDEraseForm_FormClosing(object sender, FormClosingEventArgs e)
		{
			if (e.CloseReason != CloseReason.UserClosing) return;
			Hide();
			e.Cancel = true;
		}
	}
}
