/*
 * Tests the wallpaper changer's Program, SettingsForm and AboutForm with xUnit, reading and
 * calling their private members by reflection. Each test gets a fresh temp directory that is also
 * made the current directory, so the settings.xml written by WriteSettings or by a form's save is
 * the one the next Program or SettingsForm reads. Picture writes small solid-colour PNGs and
 * records each colour by path, and Wallpaper reads a pixel of the written BMP back, so a test can
 * tell which image was chosen. Slow or asynchronous results are polled through WaitFor, and modal
 * dialogs are driven by WhenShown's timer.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using WallpaperChanger;
using Xunit;

public class ProgramTests : IDisposable
{
	/// <summary>
	/// Saved so Dispose can restore the process-wide current directory the constructor changes.
	/// </summary>
	readonly string oldDir = Environment.CurrentDirectory;
	/// <summary>
	/// A GUID without dashes makes the folder unique for each test instance, so tests never share
	/// settings.xml or pictures.
	/// </summary>
	readonly string dir = Path.Combine(Path.GetTempPath(), "wpc" + Guid.NewGuid().ToString("N"));
	/// <summary>
	/// Maps each picture path written by Picture to its ARGB value, so tests can check which file
	/// became the wallpaper.
	/// </summary>
	readonly Dictionary<string, int> colours = new Dictionary<string, int>();

	public ProgramTests()
	{
		Directory.CreateDirectory(dir);
		// Relative paths such as "settings.xml" now resolve inside the test folder.
		Environment.CurrentDirectory = dir;
	}

	public void Dispose()
	{
		Environment.CurrentDirectory = oldDir;
		// Recursive delete also removes every picture and settings file the test created.
		Directory.Delete(dir, true);
	}

	#region Helpers
	string Folder(string name, params string[] files)
	{
		string folder = Path.Combine(dir, name);
		Directory.CreateDirectory(folder);
		foreach (string file in files)
			Picture(Path.Combine(folder, file));
		return folder;
	}

	void Picture(string path)
	{
		// Each new picture's red channel grows by 10 with the count so far: the first is (255, 0,
		// 100, 200), the second (255, 10, 100, 200). Blue is always 200, so no stored value equals
		// -1, which Wallpaper returns for a non-BMP file.
		Color colour = Color.FromArgb(255, 10 * colours.Count, 100, 200);
		using (Bitmap picture = new Bitmap(4, 4))
		{
			using (Graphics g = Graphics.FromImage(picture))
				g.Clear(colour);
			// Saved as PNG whatever the extension, so names like 1.jpg or 5.bmp still hold
			// readable images.
			picture.Save(path, ImageFormat.Png);
		}
		colours[path] = colour.ToArgb();
	}

	static void WriteSettings(bool random, int hours, int minutes, int seconds, bool recurse, params string[] folders)
	{
		// Folders go into dList one per line, and bools format as "True" or "False"; the interval
		// is split across the three timed attributes.
		File.WriteAllText("settings.xml", "<SettingsForm><dList>" + string.Join(Environment.NewLine, folders) +
			"</dList><interval><random>" + random + "</random><timed numHours=\"" + hours + "\" numMinutes=\"" +
			minutes + "\" numSeconds=\"" + seconds + "\" /></interval><recurse>" + recurse + "</recurse></SettingsForm>");
	}

	static T Field<T>(object target, string name)
	{
		// GetField with NonPublic does not return private fields declared on a base type, so the
		// loop walks up the hierarchy until one matches.
		for (Type type = target.GetType(); type != null; type = type.BaseType)
		{
			FieldInfo field = type.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
			if (field != null)
				return (T)field.GetValue(target);
		}
		throw new MissingFieldException(name);
	}

	static object Call(object target, string name, params object[] args)
	{
		// Unlike Field, this looks only on the runtime type, so a private method of a base class
		// is not found.
		return target.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).Invoke(target, args);
	}

	static void Click(object target, string handler)
	{
		// Event handlers are invoked with a null sender and empty event args.
		Call(target, handler, null, EventArgs.Empty);
	}

	static List<string> Images(Program program)
	{
		// Sorted so comparisons don't depend on the order the program found the files in.
		return Field<List<string>>(program, "images").OrderBy(x => x).ToList();
	}

	static bool WaitFor(Func<bool> condition)
	{
		Stopwatch watch = Stopwatch.StartNew();
		// Polls every 50 ms for at most 10 seconds; the condition is checked once more afterwards,
		// so a result that arrives at the deadline still passes.
		while (!condition() && watch.ElapsedMilliseconds < 10000)
			Thread.Sleep(50);
		return condition();
	}

	/// <summary>The colour of the wallpaper written at imageDest, or 0 while there is none.</summary>
	static int Wallpaper(Program program)
	{
		try
		{
			// A missing or unreadable file makes the Bitmap constructor throw ArgumentException,
			// which is reported as 0.
			using (Bitmap wallpaper = new Bitmap(Field<string>(program, "imageDest")))
				return wallpaper.RawFormat.Equals(ImageFormat.Bmp) ? wallpaper.GetPixel(0, 0).ToArgb() : -1;
		}
		catch (ArgumentException)
		{
			return 0;
		}
	}

	static Thread StartLoop(Program program)
	{
		// The program builds its loop thread without starting it; tests that need the loop start
		// it here.
		Thread child = Field<Thread>(program, "child");
		// A background thread can't keep the test process alive if the loop never returns.
		child.IsBackground = true;
		child.Start();
		return child;
	}

	/// <summary>Runs action from the message loop of the next modal dialog, once form is on screen.</summary>
	static void WhenShown(Func<Form> form, Action action)
	{
		System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
		timer.Interval = 100;
		// Ticks every 100 ms while the dialog's message loop runs; the timer is disposed before
		// action so the action runs only once.
		timer.Tick += delegate
		{
			if (form() != null && form().Visible)
			{
				timer.Dispose();
				action();
			}
		};
		timer.Start();
	}

	static SettingsForm Settings(Program program)
	{
		return Field<SettingsForm>(program, "settings");
	}
	#endregion

	[Fact]
	public void StartTakesTheFoldersImagesAndTheTimedInterval()
	{
		string a = Folder("a", "1.jpg"), b = Folder("b", "2.png");
		WriteSettings(false, 0, 1, 30, true, a, b);
		using (Program program = new Program())
		{
			Assert.Equal(new[] { Path.Combine(a, "1.jpg"), Path.Combine(b, "2.png") }, Images(program));
			// 0 h 1 min 30 s is 90 s, stored in milliseconds as 90000.
			Assert.Equal(90000u, Field<uint>(program, "interval"));
			Assert.True(Field<bool>(program, "isTimed"));
		}
	}

	[Fact]
	public void OnePassWritesOneOfTheImagesAsBmp()
	{
		// A picture that can't be read leaves the wallpaper as it is.
		File.WriteAllText(Path.Combine(Folder("b"), "bad.jpg"), "not a picture");
		// The only folder holds just the unreadable file, so no wallpaper gets written.
		WriteSettings(false, 0, 5, 0, true, Path.Combine(dir, "b"));
		using (Program program = new Program())
		{
			program.changeWallpaper();
			Assert.Equal(0, Wallpaper(program));
		}

		string a = Folder("a", "1.jpg", "2.gif");
		WriteSettings(false, 0, 5, 0, true, a);
		using (Program program = new Program())
		{
			program.changeWallpaper();
			// Any of the two pictures may be chosen, so the test only requires one of their
			// colours.
			Assert.Contains(Wallpaper(program), colours.Values);
		}
	}

	[Fact]
	public void SetAllKeepsSupportedImagesOfExistingFoldersAndDropsListedChildFolders()
	{
		string a = Folder("a", "1.JPG", "2.txt", "3.Png", "4.tiff");
		string sub = Folder(Path.Combine("a", "sub"), "5.bmp");
		string deeper = Folder(Path.Combine("a", "sub", "deeper"), "6.jpeg");
		using (Program program = new Program())
		{
			// With recursion on, sub is dropped from dList and the missing folder is dropped as
			// well, yet their images are still listed. The .txt file is left out, and extensions
			// match in any letter case.
			program.setAll(new[] { a, sub, Path.Combine(dir, "missing") }, true);
			Assert.Equal(new[] { a }, Field<List<string>>(program, "dList"));
			Assert.Equal(new[] { Path.Combine(a, "1.JPG"), Path.Combine(a, "3.Png"), Path.Combine(a, "4.tiff"),
				Path.Combine(sub, "5.bmp"), Path.Combine(deeper, "6.jpeg") }.OrderBy(x => x), Images(program));

			// A grandchild listed next to its ancestor stays in the list.
			program.setAll(new[] { a, deeper }, true);
			Assert.Equal(new[] { a, deeper }, Field<List<string>>(program, "dList"));

			program.setAll(new[] { a, sub }, false);
			Assert.Equal(new[] { a, sub }, Field<List<string>>(program, "dList"));
			// Without recursion sub is kept but deeper is no longer scanned: three images from a
			// plus 5.bmp.
			Assert.Equal(4, Images(program).Count);
		}
	}

	[Fact]
	public void ALongTimedIntervalWaitsAtTheIntMaxValueCeiling()
	{
		WriteSettings(false, 744, 59, 59, true, Folder("a", "1.png"));
		using (Program program = new Program())
		{
			// 744 h 59 min 59 s is 2681999 s, or 2681999000 ms, more than int.MaxValue
			// (2147483647).
			Assert.Equal(2681999000u, Field<uint>(program, "interval"));
			Thread child = StartLoop(program);
			Assert.True(WaitFor(() => Wallpaper(program) != 0));
			Thread.Sleep(500);
			// After the first change the loop must still be waiting despite the oversized
			// interval.
			Assert.True(child.IsAlive);
		}
	}

	[Fact]
	public void ChangeWakesTheWaitingLoop()
	{
		string a = Folder("a", "1.png"), b = Folder("b", "2.png");
		WriteSettings(false, 1, 0, 0, true, a);
		using (Program program = new Program())
		{
			Thread child = StartLoop(program);
			Assert.True(WaitFor(() => Wallpaper(program) == colours[Path.Combine(a, "1.png")]));
			// Waits until the loop is blocked in its wait, so the click below has to wake it
			// rather than arrive before it.
			Assert.True(WaitFor(() => (child.ThreadState & System.Threading.ThreadState.WaitSleepJoin) != 0));
			program.setAll(new[] { b }, true);
			Click(program, "change_Click");
			Assert.True(WaitFor(() => Wallpaper(program) == colours[Path.Combine(b, "2.png")]));
		}
	}

	[Fact]
	public void SaveWritesSettingsThatANewFormLoadsBack()
	{
		string a = Folder("a"), b = Folder("b");
		using (SettingsForm form = new SettingsForm())
		{
			form.getItems().Add(a);
			form.getItems().Add(b);
			Field<RadioButton>(form, "random").Checked = true;
			Field<NumericUpDown>(form, "numHours").Value = 2;
			Field<NumericUpDown>(form, "numMinutes").Value = 3;
			Field<NumericUpDown>(form, "numSeconds").Value = 4;
			Field<CheckBox>(form, "recurse").Checked = false;
			Click(form, "save_Click");
		}
		using (SettingsForm loaded = new SettingsForm())
		{
			// A new form reads the settings.xml the first form saved into the current directory.
			Assert.Equal(new object[] { a, b }, loaded.getItems().Cast<object>());
			Assert.True(Field<RadioButton>(loaded, "random").Checked);
			Assert.False(loaded.isTimed());
			Assert.Equal(new[] { 2, 3, 4 }, new[] { loaded.getHours(), loaded.getMinutes(), loaded.getSeconds() });
			Assert.False(loaded.isRecursive());
		}
	}

	[Fact]
	public void SaveRefusesAnEmptyListAndAZeroIntervalAndWritesNothing()
	{
		using (SettingsForm form = new SettingsForm())
		{
			Click(form, "save_Click");
			// The empty-list check comes first; the interval check is reached only once a folder
			// is listed.
			Assert.Equal("No directories chosen." + Environment.NewLine + "Please choose at least one directory.",
				Field<Label>(form, "msgLabel").Text);

			form.getItems().Add(Folder("a"));
			Field<NumericUpDown>(form, "numMinutes").Value = 0;
			Click(form, "save_Click");
			Assert.Equal("Timed intervals must be greater than zero seconds.", Field<Label>(form, "msgLabel").Text);
			// Neither refused save created the settings file in the fresh directory.
			Assert.False(File.Exists("settings.xml"));
		}
	}

	[Fact]
	public void CancelPutsBackWhatWasOnScreen()
	{
		string a = Folder("a", "1.png");
		WriteSettings(false, 1, 2, 3, true, a);
		using (Program program = new Program())
		{
			SettingsForm form = Settings(program);
			WhenShown(() => form, delegate
			{
				form.getItems().Add(Folder("b"));
				Field<RadioButton>(form, "random").Checked = true;
				Field<NumericUpDown>(form, "numHours").Value = 4;
				Field<NumericUpDown>(form, "numMinutes").Value = 5;
				Field<NumericUpDown>(form, "numSeconds").Value = 6;
				Field<CheckBox>(form, "recurse").Checked = false;
				Field<Button>(form, "cancel").PerformClick();
			});
			// Opens the settings form modally; the WhenShown action edits it and cancels from
			// inside that dialog's message loop.
			Click(program, "options_Click");

			Assert.Equal(new object[] { a }, form.getItems().Cast<object>());
			Assert.True(form.isTimed());
			Assert.False(Field<RadioButton>(form, "random").Checked);
			// numHours being enabled shows the timed mode was restored along with the values.
			Assert.True(Field<NumericUpDown>(form, "numHours").Enabled);
			Assert.Equal(new[] { 1, 2, 3 }, new[] { form.getHours(), form.getMinutes(), form.getSeconds() });
			Assert.True(form.isRecursive());
			// 1 h 2 min 3 s restored gives 3723000 ms, the interval from the settings file.
			Assert.Equal(3600000u + 120000u + 3000u, Field<uint>(program, "interval"));
		}
	}

	[Fact]
	public void RemoveTakesEverySelectedFolder()
	{
		using (SettingsForm form = new SettingsForm())
		{
			form.getItems().AddRange(new object[] { "a", "b", "c" });
			ListBox list = Field<ListBox>(form, "dList");
			list.SetSelected(0, true);
			// Items 0 and 2 are both selected, so the removal must handle several selections at
			// once.
			list.SetSelected(2, true);
			Click(form, "removeButton_Click");
			Assert.Equal(new object[] { "b" }, form.getItems().Cast<object>());
		}
	}

	[Fact]
	public void AddingAListedFolderShowsTheDuplicateMessage()
	{
		string a = Folder("a");
		using (SettingsForm form = new SettingsForm())
		{
			form.getItems().Add(a);
			// The folder dialog is found among open forms by its type name, since the test has no
			// reference to it.
			Func<Form> dialog = () => Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.GetType().Name == "DialogForm");
			WhenShown(dialog, delegate
			{
				Form shown = dialog();
				FolderBrowserDialog browser = Field<FolderBrowserDialog>(shown, "owner");
				browser.SelectedPath = a;
				// Setting the dialog result closes the modal dialog as if OK had been pressed,
				// returning the already-listed folder.
				shown.DialogResult = DialogResult.OK;
			});
			Click(form, "addButton_Click");
			Assert.Equal("Duplicate. This directory has already been selected.", Field<Label>(form, "msgLabel").Text);
			Assert.Equal(1, form.getItems().Count);
		}
	}

	[Fact]
	public void AfterOptionsEndsWithSaveTheChangerHasTheNewFoldersAndInterval()
	{
		string a = Folder("a", "1.png"), b = Folder("b", "2.png");
		WriteSettings(false, 1, 0, 0, true, a);
		using (Program program = new Program())
		{
			SettingsForm form = Settings(program);
			WhenShown(() => form, delegate
			{
				form.getItems().Clear();
				form.getItems().Add(b);
				Field<NumericUpDown>(form, "numHours").Value = 0;
				Field<NumericUpDown>(form, "numSeconds").Value = 7;
				Field<Button>(form, "save").PerformClick();
			});
			Click(program, "options_Click");

			Assert.Equal(new[] { Path.Combine(b, "2.png") }, Images(program));
			// The saved form leaves 0 h 0 min 7 s, or 7000 ms.
			Assert.Equal(7000u, Field<uint>(program, "interval"));
		}
	}

	[Fact]
	public void ImagesCreatedRenamedAndDeletedInAWatchedFolderJoinAndLeaveTheList()
	{
		string a = Folder("a");
		WriteSettings(false, 1, 0, 0, true, a);
		using (Program program = new Program())
		{
			string created = Path.Combine(a, "new.jpg"), renamed = Path.Combine(a, "moved.png");
			Picture(created);
			// The changer picks up file changes asynchronously, so each step is polled rather than
			// checked at once.
			Assert.True(WaitFor(() => Images(program).Contains(created)));
			File.Move(created, renamed);
			Assert.True(WaitFor(() => Images(program).SequenceEqual(new[] { renamed })));
			File.Delete(renamed);
			Assert.True(WaitFor(() => Images(program).Count == 0));
		}
	}

	[Fact]
	public void EachAboutLinkOpensItsAddressWithIexplore()
	{
		string bin = Folder("bin"), log = Path.Combine(dir, "iexplore.log");
		// The stub is a shell script that appends its first argument to the log, so each launched
		// address can be read back.
		File.WriteAllText(Path.Combine(bin, "iexplore.exe"), "#!/bin/sh\necho \"$1\" >> '" + log + "'\n");
		Process.Start("chmod", "+x " + Path.Combine(bin, "iexplore.exe")).WaitForExit();
		string path = Environment.GetEnvironmentVariable("PATH");
		// Putting the stub's folder first on PATH makes the launched program name resolve to it.
		Environment.SetEnvironmentVariable("PATH", bin + Path.PathSeparator + path);
		try
		{
			using (AboutForm about = new AboutForm())
			{
				foreach (string name in new[] { "contactLink", "wpchangerLink" })
				{
					LinkLabel link = Field<LinkLabel>(about, name);
					Call(about, "LinkClicked", link, new LinkLabelLinkClickedEventArgs(link.Links[0]));
				}
			}
			// The launched processes run on their own, so the test waits until both have written
			// their line.
			Assert.True(WaitFor(() => File.Exists(log) && File.ReadAllLines(log).Length == 2));
			Assert.Equal(new[] { "http://author.example/contact.html", "http://author.example/projects/wallpaperchanger/" },
				File.ReadAllLines(log).OrderBy(x => x));
		}
		finally
		{
			// PATH is process-wide, so it is restored even if the assertions fail.
			Environment.SetEnvironmentVariable("PATH", path);
		}
	}
}
