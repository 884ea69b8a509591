/*
 * A plugin that adds a "Free Disk Space Cleaner" entry to the host's extras menu and opens one
 * shared erase form from it. Start creates the menu entry, and assigning it through MenuItem hooks
 * up its Click handler. Close removes the entry, clears the form's Running flag, disposes the form
 * and deletes any EraseTemp folder at each drive root.
 */
using System;
using System.Windows.Forms;
using System.IO;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;

using FreeDisk.My;

namespace FreeDisk
{
	public class FreeDiskSpaceEraser : FreeShred.Plugins.FreeShredPlugin
	{
		public FreeDiskSpaceEraser()
		{
			Path = "";
			// One form is built per plugin instance and reused on every click until Close disposes
			// it.
			FDSE = new FDEraseForm();
		}

		private string Path;
		[AccessedThroughProperty("MenuItem")]
		private ToolStripMenuItem _MenuItem;

		private FDEraseForm FDSE;

		public void Close()
		{
			FreeShred.Plugins.ExtrasMenu.DropDownItems.Remove(MenuItem);
			FDSE.Running = false;
			FDSE.Dispose();
			try
			{
				foreach (DriveInfo item in MyProject.Computer.FileSystem.Drives)
				{
					try
					{
						// EraseTemp at the drive's root, so "C:\" gives "C:\EraseTemp"; a drive
						// that is not ready throws here and is skipped.
						if (MyProject.Computer.FileSystem.DirectoryExists(System.IO.Path.Combine(item.RootDirectory.FullName, "EraseTemp")))
						{
							MyProject.Computer.FileSystem.DeleteDirectory(System.IO.Path.Combine(item.RootDirectory.FullName, "EraseTemp"), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently);
						}
					}
					catch (Exception)
					{
						// One failing drive never stops cleanup of the rest.
					}
				}
			}
			catch (Exception)
			{
			}
		}


		public string FilePath
		{
			get
			{
				return Path;
			}
			set
			{
				Path = value;
			}
		}

		public virtual ToolStripMenuItem MenuItem
		{
			[System.Diagnostics.DebuggerNonUserCode]
			get
			{
				return _MenuItem;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			[System.Diagnostics.DebuggerNonUserCode]
			set
			{
				// The same delegate is removed from the old item and added to the new one, so
				// replacing or clearing the item never leaves two handlers attached.
				EventHandler value_MenuItem = MenuItem_Click;
				if (_MenuItem != null)
				{
					_MenuItem.Click -= value_MenuItem;
				}

				_MenuItem = value;
				if (_MenuItem != null)
				{
					_MenuItem.Click += value_MenuItem;
				}
			}
		}


		public Version MaxVersion()
		{
			return new Version(2, 0, 0, 0);
		}

		public Version MinVersion()
		{
			return new Version(1, 0, 0, 0);
		}

		public string Name()
		{
			return "Free Disk Space Cleaner";
		}

		public void Start()
		{
			MenuItem = (ToolStripMenuItem)FreeShred.Plugins.ExtrasMenu.DropDownItems.Add("Free Disk Space Cleaner");
		}

		private void MenuItem_Click(object sender, EventArgs e)
		{
			try
			{
				// If Show throws, the form is activated instead of opened again.
				FDSE.Show(FreeShred.Plugins.MainForm);
			}
			catch (Exception)
			{
				FDSE.Activate();
			}
		}
	}
}
