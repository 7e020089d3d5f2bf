using System;
using System.Threading;
using System.Timers;
using System.Windows.Forms;

namespace WallpaperChanger
{
	class Program : Changer
	{
		#region Members
		private uint interval;
		private bool isTimed;

		private Thread child;
		private readonly AboutForm about;
		private readonly SettingsForm settings;
		private readonly NotifyIcon nIcon;
		private readonly SynchronizationContext ui;
		#endregion

		#region Public Methods

		/// <summary>
		/// Infinite loop.
		/// </summary>
		/// <exception cref="System.Threading.ThreadInterruptedException">The thread was
		/// interrupted while blocked.</exception>
		private void go()
		{
			// go runs on the child thread, so IsAlive holds for as long as the loop runs and the
			// loop only ends when the process exits.
			if (child.IsAlive == true)
			{
				do
				{
					// Generate a random time interval
					if (isTimed == false)
					{
						// Without a timed interval, each pass picks a fresh delay below one day
						// (86,400,000 ms).
						Random rand = new Random();
						interval = (uint)rand.Next(24*60*60*1000);
					}

					// change picture; the lock keeps the watchers and setAll from changing the list
					// between the count and the pick.
					lock (images)
					{
						if (images.Count == 0)
						{
							// Posted to the thread that runs the message loop, the only one whose
							// windows are shown and clicked here.
							ui.Post(delegate
							{
								nIcon.ShowBalloonTip(1000, "No Pictures", "No images were set to change the desktop wallpaper.\n" +
													 "Click here to set your directories.", ToolTipIcon.Error);
							}, null);
						}
						else
							changeWallpaper();
					}

					// sleep
					Monitor.Enter(nIcon);
					// Wait releases the lock while sleeping; a PulseAll from change_Click or
					// options_Click ends it early. The wait ceiling is int.MaxValue milliseconds.
					Monitor.Wait(nIcon, (int)Math.Min(interval, int.MaxValue)); // Blocked
					Monitor.Exit(nIcon);
				}
				while (child.IsAlive == true);
			}
		}

		private void getSettings()
		{
			string[] itemArr;

			// Get timed or random
			if (settings.isTimed() == true)
			{
				isTimed = true;
				// The maximum 744 h 59 m 59 s is 2,681,999,000 ms, which overflows int in the
				// multiply before the cast to uint.
				interval = (uint)(settings.getHours() * 60 * 60 * 1000);
				interval += (uint)(settings.getMinutes() * 60 * 1000);
				interval += (uint)(settings.getSeconds() * 1000);
			}
			else
			{
				isTimed = false;
				Random random = new Random();
				interval = (uint)random.Next((24*60*60*1000));
			}

			// Set all the directories
			itemArr = new string[settings.getItems().Count];
			settings.getItems().CopyTo(itemArr, 0);

			// set all the images
			setAll(itemArr, settings.isRecursive());
		}
		#endregion

		#region Actions

		private void change_Click(object sender, EventArgs e)
		{
			// Pulse needs the lock held; waking the sleeper makes it change the wallpaper at once.
			Monitor.Enter(nIcon);
			Monitor.PulseAll(nIcon);
			Monitor.Exit(nIcon);
		}

		private void options_Click(object sender, EventArgs e)
		{
			if (settings.Visible == false)
			{
				// The snapshot is taken before showing the dialog so Cancel can restore it.
				settings.setCopy();
				DialogResult result = settings.ShowDialog();

				if (result == DialogResult.OK)
				{
					// The settings are reloaded before the pulse, so the woken loop uses the new
					// interval and images.
					getSettings();

					// Wake up!
					Monitor.Enter(nIcon);
					Monitor.PulseAll(nIcon);
					Monitor.Exit(nIcon);
				}
				else if (result == DialogResult.Cancel)
					settings.getCopy();
			}
		}

		private void about_Click(object sender, EventArgs e)
		{
			about.Show();
		}

		private void exit_Click(object sender, EventArgs e)
		{
			nIcon.Visible = false;
			// Hiding the icon first stops a stale tray icon staying behind until the mouse passes
			// over it.
			Environment.Exit(0);
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				try
				{
					child = null;
				}
				finally
				{
					// The nested finally blocks make each later Dispose run even when an earlier
					// one throws.
					try
					{
						base.Dispose(true);
					}
					finally
					{
						try
						{
							nIcon.Dispose();
						}
						finally
						{
							try
							{
								settings.Dispose();
							}
							finally
							{
								about.Dispose();
							}
						}
					}
				}
			}
			else
				base.Dispose(false);
		}
		#endregion
		#region Constructors

		public Program()
		{
			about = new AboutForm();
			settings = new SettingsForm();

			ContextMenu menu = new ContextMenu();
			menu.MenuItems.Add("Change", new EventHandler(change_Click));
			menu.MenuItems.Add("Options", new EventHandler(options_Click));
			menu.MenuItems.Add("About", new EventHandler(about_Click));
			menu.MenuItems.Add("Exit", new EventHandler(exit_Click));

			nIcon = new NotifyIcon();
			nIcon.Icon = settings.Icon;
			nIcon.ContextMenu = menu;
			nIcon.BalloonTipClicked += new EventHandler(options_Click);
			ui = SynchronizationContext.Current;

			getSettings();
			child = new Thread(new ThreadStart(go));
		}

		[STAThread]
		static void Main()
		{
			new Program().run();
		}

		public void run()
		{
			nIcon.Visible = true;
			// Application.Run blocks the calling thread to pump tray messages while the child
			// thread changes the wallpaper.
			child.Start();
			Application.Run();
		}
		#endregion
	}
}
