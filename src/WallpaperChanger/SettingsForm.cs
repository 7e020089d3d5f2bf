/*
 * Runs the settings dialog, whose controls hold the live settings: a list of folders, random or
 * timed mode with an hours/minutes/seconds interval, and a flag for searching subfolders. The
 * constructor builds the controls, fills them from settings.xml (or defaults when the file is
 * absent), then snapshots them into carbonCopy. A caller runs setCopy before ShowDialog and
 * getCopy after a Cancel, so an abandoned edit is rolled back from that snapshot. Save validates,
 * writes the same XML layout that loadSettings reads, and ends the dialog with DialogResult.OK.
 * The getters then expose the accepted values.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Xml;
using System.IO;

namespace WallpaperChanger
{
	public class SettingsForm : Form
	{
		#region Members
		/// <summary>
		/// Snapshot of every control value, refreshed by setCopy and written back into the controls
		/// by getCopy.
		/// </summary>
		private SettingsFormCopy carbonCopy;
		/// <summary>
		/// A relative path, so File.Exists and XmlWriter.Create resolve it against the process's
		/// current directory.
		/// </summary>
		private string saveFile;
		private System.Windows.Forms.TabControl tabs;
		private System.Windows.Forms.TabPage directoryPage;
		private System.Windows.Forms.TabPage otherPage;
		private System.Windows.Forms.Button save;
		private System.Windows.Forms.Button cancel;
		private System.Windows.Forms.Button remove;
		private System.Windows.Forms.Button add;
		private System.Windows.Forms.Label interval;
		private System.Windows.Forms.Label msgLabel;
		private System.Windows.Forms.Label seconds;
		private System.Windows.Forms.Label minutes;
		private System.Windows.Forms.Label hours;
		private System.Windows.Forms.NumericUpDown numSeconds;
		private System.Windows.Forms.NumericUpDown numMinutes;
		private System.Windows.Forms.NumericUpDown numHours;
		private System.Windows.Forms.RadioButton random;
		private System.Windows.Forms.RadioButton timed;
		private System.Windows.Forms.CheckBox recurse;
		private System.Windows.Forms.ListBox dList;
		private System.Windows.Forms.ToolTip toolTip;
		private System.ComponentModel.IContainer components;
		#endregion
		#region Constructors / Destructor
		/// <summary>
		/// Constructor
		/// </summary>
		public SettingsForm()
		{
			try
			{
				saveFile = "settings.xml";

				InitializeComponent();
				// Must follow InitializeComponent, because loadSettings fills the controls and
				// uses their Name properties as XML element names.
				loadSettings();

				// Built after loading, so the first snapshot already holds the loaded or default
				// values.
				carbonCopy = new SettingsFormCopy(recurse.Checked,
				                                  timed.Checked,
				                                  (int)numHours.Value,
				                                  (int)numMinutes.Value,
				                                  (int)numSeconds.Value,
				                                  dList.Items);

				/* Initialize and set tool tips
				 */
				components = new System.ComponentModel.Container();
				toolTip = new System.Windows.Forms.ToolTip(components);
				toolTip.SetToolTip(dList, "Specified directories.");
				toolTip.SetToolTip(add, "Click to add a directory.");
				toolTip.SetToolTip(remove, "Click to remove selected directories.");
				toolTip.SetToolTip(save, "Click to save your settings.");
				toolTip.SetToolTip(cancel, "Close without saving.");
				toolTip.SetToolTip(random, "Select to change desktop wallpaper at random.");
				toolTip.SetToolTip(timed, "Select to change desktop wallpaper at specified interval.");
				toolTip.SetToolTip(recurse, "Select to search subdirectories for images.");
			}
			catch
			{
				// If any step fails, the partly built form is disposed and the same exception is
				// rethrown to the caller.
				base.Dispose(true);
				throw;
			}
		}
		#endregion
		#region Public Methods

		public ListBox.ObjectCollection getItems()
		{
			return dList.Items;
		}

		public int getHours()
		{
			return (int)numHours.Value;
		}

		public int getMinutes()
		{
			return (int)numMinutes.Value;
		}

		public int getSeconds()
		{
			return (int)numSeconds.Value;
		}

		public bool isTimed()
		{
			return timed.Checked;
		}

		public bool isRecursive()
		{
			return recurse.Checked;
		}

		/// <summary>
		/// Copy the settings interface into a carbon copy
		/// </summary>
		public void setCopy()
		{
			// Cleared first so that repeated calls replace the saved folder list instead of adding
			// to it.
			carbonCopy.items.Clear();
			carbonCopy.items.AddRange(dList.Items);
			carbonCopy.recurse = recurse.Checked;
			carbonCopy.timed = timed.Checked;
			carbonCopy.hours = (int)numHours.Value;
			carbonCopy.minutes = (int)numMinutes.Value;
			carbonCopy.seconds = (int)numSeconds.Value;
		}

		/// <summary>
		/// Copy the carbon copy into the settings interface, to retain settings
		/// when the user pressed cancel
		/// </summary>
		public void getCopy()
		{
			dList.Items.Clear();
			dList.Items.AddRange(carbonCopy.items);
			recurse.Checked = carbonCopy.recurse;
			// Setting Checked also raises the radio pair's CheckedChanged handlers, which re-enable
			// or disable the time fields.
			if (carbonCopy.timed == true)
				timed.Checked = true;
			else
				random.Checked = true;
			// NumericUpDown throws when a value is outside its Minimum..Maximum range; these
			// values were read from the same controls, so they fit.
			numHours.Value = carbonCopy.hours;
			numMinutes.Value = carbonCopy.minutes;
			numSeconds.Value = carbonCopy.seconds;
		}

		#endregion
		#region Private Methods

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				// Each control is disposed only if it was created, which matters when the
				// constructor failed partway; the finally block runs base.Dispose even if one of
				// these calls throws.
				try
				{
					if (tabs != null)
						tabs.Dispose();
					if (directoryPage != null)
						directoryPage.Dispose();
					if (otherPage != null)
						otherPage.Dispose();
					if (save != null)
						save.Dispose();
					if (cancel != null)
						cancel.Dispose();
					if (remove != null)
						remove.Dispose();
					if (add != null)
						add.Dispose();
					if (dList != null)
						dList.Dispose();
					if (interval != null)
						interval.Dispose();
					if (msgLabel != null)
						msgLabel.Dispose();
					if (seconds != null)
						seconds.Dispose();
					if (minutes != null)
						minutes.Dispose();
					if (hours != null)
						hours.Dispose();
					if (numSeconds != null)
						numSeconds.Dispose();
					if (numMinutes != null)
						numMinutes.Dispose();
					if (numHours != null)
						numHours.Dispose();
					if (random != null)
						random.Dispose();
					if (timed != null)
						timed.Dispose();
					if (recurse != null)
						recurse.Dispose();
					if (toolTip != null)
						toolTip.Dispose();
					if (components != null)
						components.Dispose();
					if (carbonCopy != null)
						carbonCopy.Dispose();

					saveFile = null;
					tabs = null;
					otherPage = null;
					directoryPage = null;
					add = null;
					remove = null;
					cancel = null;
					save = null;
					dList = null;
					hours = null;
					minutes = null;
					seconds = null;
					msgLabel = null;
					interval = null;
					numHours = null;
					numMinutes = null;
					numSeconds = null;
					timed = null;
					random = null;
					recurse = null;
					toolTip = null;
					components = null;
					carbonCopy = null;
				}
				finally
				{
					base.Dispose(true);
				}
			}
			else
				base.Dispose(false);
		}

		/// <summary>
		/// This method is called from the constructor to initialize all the
		/// components of the Settings form.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SettingsForm));
			this.tabs = new System.Windows.Forms.TabControl();
			this.directoryPage = new System.Windows.Forms.TabPage();
			this.dList = new System.Windows.Forms.ListBox();
			this.remove = new System.Windows.Forms.Button();
			this.add = new System.Windows.Forms.Button();
			this.otherPage = new System.Windows.Forms.TabPage();
			this.recurse = new System.Windows.Forms.CheckBox();
			this.seconds = new System.Windows.Forms.Label();
			this.minutes = new System.Windows.Forms.Label();
			this.hours = new System.Windows.Forms.Label();
			this.numSeconds = new System.Windows.Forms.NumericUpDown();
			this.numMinutes = new System.Windows.Forms.NumericUpDown();
			this.numHours = new System.Windows.Forms.NumericUpDown();
			this.random = new System.Windows.Forms.RadioButton();
			this.timed = new System.Windows.Forms.RadioButton();
			this.interval = new System.Windows.Forms.Label();
			this.save = new System.Windows.Forms.Button();
			this.cancel = new System.Windows.Forms.Button();
			this.msgLabel = new System.Windows.Forms.Label();
			this.tabs.SuspendLayout();
			this.directoryPage.SuspendLayout();
			this.otherPage.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.numSeconds)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.numMinutes)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.numHours)).BeginInit();
			this.SuspendLayout();
			// 
			// tabs
			// 
			this.tabs.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
			            | System.Windows.Forms.AnchorStyles.Left)
			            | System.Windows.Forms.AnchorStyles.Right));
			this.tabs.Controls.Add(this.directoryPage);
			this.tabs.Controls.Add(this.otherPage);
			this.tabs.Location = new System.Drawing.Point(0, 0);
			this.tabs.Name = "tabs";
			this.tabs.SelectedIndex = 0;
			this.tabs.Size = new System.Drawing.Size(684, 211);
			this.tabs.TabIndex = 0;
			// 
			// directoryPage
			// 
			this.directoryPage.BackColor = System.Drawing.SystemColors.Control;
			this.directoryPage.CausesValidation = false;
			this.directoryPage.Controls.Add(this.dList);
			this.directoryPage.Controls.Add(this.remove);
			this.directoryPage.Controls.Add(this.add);
			this.directoryPage.Location = new System.Drawing.Point(4, 22);
			this.directoryPage.Name = "directoryPage";
			this.directoryPage.Padding = new System.Windows.Forms.Padding(3);
			this.directoryPage.Size = new System.Drawing.Size(676, 185);
			this.directoryPage.TabIndex = 0;
			this.directoryPage.Text = "Directories";
			// 
			// dList
			// 
			this.dList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
			            | System.Windows.Forms.AnchorStyles.Left)
			            | System.Windows.Forms.AnchorStyles.Right)));
			this.dList.CausesValidation = false;
			this.dList.FormattingEnabled = true;
			this.dList.HorizontalScrollbar = true;
			this.dList.Location = new System.Drawing.Point(0, 0);
			this.dList.Name = "dList";
			this.dList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended;
			this.dList.Size = new System.Drawing.Size(591, 186);
			this.dList.TabIndex = 3;
			// 
			// remove
			// 
			this.remove.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.remove.CausesValidation = false;
			this.remove.Location = new System.Drawing.Point(593, 35);
			this.remove.Name = "remove";
			this.remove.Size = new System.Drawing.Size(75, 23);
			this.remove.TabIndex = 2;
			this.remove.Text = "Remove";
			this.remove.UseVisualStyleBackColor = true;
			this.remove.Click += new System.EventHandler(removeButton_Click);
			// 
			// add
			// 
			this.add.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
			this.add.CausesValidation = false;
			this.add.Location = new System.Drawing.Point(593, 6);
			this.add.Name = "add";
			this.add.Size = new System.Drawing.Size(75, 23);
			this.add.TabIndex = 1;
			this.add.Text = "Add";
			this.add.UseVisualStyleBackColor = true;
			this.add.Click += new System.EventHandler(addButton_Click);
			// 
			// otherPage
			// 
			this.otherPage.BackColor = System.Drawing.SystemColors.Control;
			this.otherPage.CausesValidation = false;
			this.otherPage.Controls.Add(this.recurse);
			this.otherPage.Controls.Add(this.seconds);
			this.otherPage.Controls.Add(this.minutes);
			this.otherPage.Controls.Add(this.hours);
			this.otherPage.Controls.Add(this.numSeconds);
			this.otherPage.Controls.Add(this.numMinutes);
			this.otherPage.Controls.Add(this.numHours);
			this.otherPage.Controls.Add(this.random);
			this.otherPage.Controls.Add(this.timed);
			this.otherPage.Controls.Add(this.interval);
			this.otherPage.Location = new System.Drawing.Point(4, 22);
			this.otherPage.Name = "otherPage";
			this.otherPage.Padding = new System.Windows.Forms.Padding(3);
			this.otherPage.Size = new System.Drawing.Size(676, 185);
			this.otherPage.TabIndex = 1;
			this.otherPage.Text = "Other";
			// 
			// recurse
			// 
			this.recurse.AutoSize = true;
			this.recurse.CausesValidation = false;
			this.recurse.Location = new System.Drawing.Point(11, 116);
			this.recurse.Name = "recurse";
			this.recurse.Size = new System.Drawing.Size(119, 17);
			this.recurse.TabIndex = 10;
			this.recurse.Text = "Recurse Directories";
			this.recurse.UseVisualStyleBackColor = true;
			// 
			// seconds
			// 
			this.seconds.AutoSize = true;
			this.seconds.Location = new System.Drawing.Point(174, 71);
			this.seconds.Name = "seconds";
			this.seconds.Size = new System.Drawing.Size(47, 13);
			this.seconds.TabIndex = 8;
			this.seconds.Text = "Seconds";
			// 
			// minutes
			// 
			this.minutes.AutoSize = true;
			this.minutes.Location = new System.Drawing.Point(115, 71);
			this.minutes.Name = "minutes";
			this.minutes.Size = new System.Drawing.Size(44, 13);
			this.minutes.TabIndex = 7;
			this.minutes.Text = "Minutes";
			// 
			// hours
			// 
			this.hours.AutoSize = true;
			this.hours.Location = new System.Drawing.Point(56, 71);
			this.hours.Name = "hours";
			this.hours.Size = new System.Drawing.Size(35, 13);
			this.hours.TabIndex = 6;
			this.hours.Text = "Hours";
			// 
			// numSeconds
			// 
			this.numSeconds.Location = new System.Drawing.Point(177, 47);
			this.numSeconds.Maximum = new decimal(new int[] {
			            59,
			            0,
			            0,
			            0});
			this.numSeconds.Name = "numSeconds";
			this.numSeconds.Size = new System.Drawing.Size(53, 21);
			this.numSeconds.TabIndex = 5;
			// 
			// numMinutes
			// 
			this.numMinutes.Location = new System.Drawing.Point(118, 47);
			this.numMinutes.Maximum = new decimal(new int[] {
			            59,
			            0,
			            0,
			            0});
			this.numMinutes.Name = "numMinutes";
			this.numMinutes.Size = new System.Drawing.Size(53, 21);
			this.numMinutes.TabIndex = 4;
			// 
			// numHours
			// 
			this.numHours.CausesValidation = false;
			this.numHours.Location = new System.Drawing.Point(59, 47);
			this.numHours.Maximum = new decimal(new int[] {
			            744,
			            0,
			            0,
			            0});
			this.numHours.Name = "numHours";
			this.numHours.Size = new System.Drawing.Size(53, 21);
			this.numHours.TabIndex = 3;
			// 
			// random
			// 
			this.random.AutoSize = true;
			this.random.Location = new System.Drawing.Point(59, 1);
			this.random.Name = "random";
			this.random.Size = new System.Drawing.Size(64, 17);
			this.random.TabIndex = 2;
			this.random.Text = "Random";
			this.random.UseVisualStyleBackColor = true;
			this.random.CheckedChanged += new System.EventHandler(random_CheckedChanged);
			// 
			// timed
			// 
			this.timed.AutoSize = true;
			this.timed.Location = new System.Drawing.Point(59, 24);
			this.timed.Name = "timed";
			this.timed.Size = new System.Drawing.Size(53, 17);
			this.timed.TabIndex = 1;
			this.timed.Text = "Timed";
			this.timed.UseVisualStyleBackColor = true;
			this.timed.CheckedChanged += new System.EventHandler(timed_CheckedChanged);
			// 
			// interval
			// 
			this.interval.AutoSize = true;
			this.interval.Location = new System.Drawing.Point(8, 3);
			this.interval.Name = "interval";
			this.interval.Size = new System.Drawing.Size(45, 13);
			this.interval.TabIndex = 0;
			this.interval.Text = "Interval";
			// 
			// save
			// 
			this.save.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.save.CausesValidation = false;
			this.save.Location = new System.Drawing.Point(266, 229);
			this.save.Name = "save";
			this.save.Size = new System.Drawing.Size(75, 23);
			this.save.TabIndex = 1;
			this.save.Text = "Save";
			this.save.UseVisualStyleBackColor = true;
			this.save.Click += new System.EventHandler(save_Click);
			// 
			// cancel
			// 
			this.cancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cancel.CausesValidation = false;
			this.cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cancel.Location = new System.Drawing.Point(347, 229);
			this.cancel.Name = "cancel";
			this.cancel.Size = new System.Drawing.Size(75, 23);
			this.cancel.TabIndex = 2;
			this.cancel.Text = "Cancel";
			this.cancel.UseVisualStyleBackColor = true;
			// 
			// msgLabel
			// 
			this.msgLabel.Anchor = (System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
			            | System.Windows.Forms.AnchorStyles.Right)));
			this.msgLabel.CausesValidation = false;
			this.msgLabel.ForeColor = System.Drawing.Color.Red;
			this.msgLabel.Location = new System.Drawing.Point(5, 213);
			this.msgLabel.Name = "msgLabel";
			this.msgLabel.Size = new System.Drawing.Size(255, 42);
			this.msgLabel.TabIndex = 3;
			this.msgLabel.Leave += new System.EventHandler(msgLabel_Leave);
			// 
			// SettingsForm
			// 
			this.AcceptButton = this.save;
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.CancelButton = this.cancel;
			this.CausesValidation = false;
			this.ClientSize = new System.Drawing.Size(692, 266);
			this.Controls.Add(this.msgLabel);
			this.Controls.Add(this.cancel);
			this.Controls.Add(this.save);
			this.Controls.Add(this.tabs);
			this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MinimumSize = new System.Drawing.Size(700, 300);
			this.Name = "SettingsForm";
			this.Text = "Settings";
			this.Load += new System.EventHandler(SettingsForm_Load);
			this.tabs.ResumeLayout(false);
			this.directoryPage.ResumeLayout(false);
			this.otherPage.ResumeLayout(false);
			this.otherPage.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.numSeconds)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.numMinutes)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.numHours)).EndInit();
			this.ResumeLayout(false);
		}

		/// <summary>
		/// Parse the settings from an XML file.
		/// </summary>
		/// <exception cref="System.Xml.XmlException">An error occurred while parsing the XML.</exception>
		private void loadSettings()
		{
			// With no file, the form starts timed at 0 h 5 m 0 s with subfolders searched; that is
			// 5 * 60 * 1000 = 300000 ms once converted by the caller.
			const int hourDefault = 0, minuteDefault = 5;
			if (File.Exists(saveFile))
			{
				XmlDocument xmlDoc = new XmlDocument();
				// With no resolver, loading fetches no external resource that the file refers to.
				xmlDoc.XmlResolver = null;
				xmlDoc.Load(saveFile);

				// Parse and add data to list box
				string[] itemArr = xmlDoc.DocumentElement.SelectSingleNode(dList.Name).InnerText.Split(Environment.NewLine.ToCharArray(),
				                                                                                       StringSplitOptions.RemoveEmptyEntries);
				// Folders are stored as one element's text. Split treats '\r' and '\n' as separate
				// separators, and RemoveEmptyEntries drops the empty piece between them, so each
				// line yields one path.
				for (int i = 0; i < itemArr.Length; i++)
				{
					dList.Items.Add(itemArr[i].TrimEnd(Environment.NewLine.ToCharArray()));
				}

				// A missing element makes SelectSingleNode return null, and the next member access
				// throws NullReferenceException out of the constructor.
				XmlNode node = xmlDoc.DocumentElement.SelectSingleNode(interval.Name);

				// Parse and set random / timed check boxes
				if (Boolean.Parse(node.SelectSingleNode(random.Name).InnerText) == true)
					random.Checked = true;
				else
					timed.Checked = true;

				// The three attributes are read by position, so they must stay in the hours,
				// minutes, seconds order that save_Click writes. A value above 744 hours or 59
				// minutes or seconds throws ArgumentOutOfRangeException.
				node = node.SelectSingleNode(timed.Name);

				numHours.Value = Decimal.Parse(node.Attributes[0].Value);
				numMinutes.Value = Decimal.Parse(node.Attributes[1].Value);
				numSeconds.Value = Decimal.Parse(node.Attributes[2].Value);

				// Parse recursive value and set check box
				recurse.Checked = Boolean.Parse(xmlDoc.DocumentElement.SelectSingleNode(recurse.Name).InnerText);
			}
			else
			{
				recurse.Checked = true;
				timed.Checked = true;
				numHours.Value = hourDefault;
				numMinutes.Value = minuteDefault;
				numSeconds.Value = hourDefault;
			}
		}
		#endregion
		#region Actions
		/// <summary>
		/// Returns true only when both checks pass. Only the first failing check is reported: it
		/// switches to the tab that holds the problem and shows the message in msgLabel.
		/// </summary>
		private bool handleInvalidInput()
		{
			bool status = true;

			// invalid input
			if (timed.Checked == true &&
			    numHours.Value == 0 && numMinutes.Value == 0 && numSeconds.Value == 0)
			{
				tabs.SelectedIndex = tabs.TabPages.IndexOf(otherPage);
				msgLabel.Text = "Timed intervals must be greater than zero seconds.";
				msgLabel.Focus();
				status = false;
			}
			else if (dList.Items.Count == 0)
			{
				tabs.SelectedIndex = tabs.TabPages.IndexOf(directoryPage);
				msgLabel.Text = "No directories chosen." + Environment.NewLine +
					"Please choose at least one directory.";
				msgLabel.Focus();
				status = false;
			}

			return status;
		}

		/// <summary>
		/// Save the settings form to an XML document.
		/// </summary>
		/// <exception cref="System.IO.IOException">An IO error occurred during the save.
		/// </exception>
		private void save_Click(object sender, EventArgs e)
		{
			// On failure nothing is written, and the dialog stays open with its result unchanged.
			if (handleInvalidInput() == true)
			{
				XmlWriterSettings xmlSettings = new XmlWriterSettings();
				xmlSettings.CloseOutput = true;
				xmlSettings.Indent = true;
				xmlSettings.IndentChars = "    ";
				// None writes the Environment.NewLine text unchanged, keeping the separators that
				// loadSettings splits on.
				xmlSettings.NewLineHandling = NewLineHandling.None;
				// Creates the file or overwrites an existing one.
				XmlWriter writer = XmlWriter.Create(saveFile, xmlSettings);

				writer.WriteStartDocument();
				writer.WriteStartElement(this.Name);

				// Write list box items
				writer.WriteStartElement(dList.Name);
				object[] itemArr = new object[dList.Items.Count];

				dList.Items.CopyTo(itemArr, 0);
				for (int i = 0; i < itemArr.Length; i++)
				{
					// Items are only ever added as strings, by addButton_Click and loadSettings,
					// so this cast holds.
					writer.WriteString((string)itemArr[i]);
					writer.WriteString(Environment.NewLine);
				}
				writer.WriteEndElement();

				writer.WriteStartElement(interval.Name);

				// Write random / timed
				writer.WriteElementString(random.Name, random.Checked.ToString());

				// Write time interval
				writer.WriteStartElement(timed.Name);
				// Values are written as plain decimal text, e.g. "5" for five minutes, and
				// Decimal.Parse reads them back.
				writer.WriteAttributeString(numHours.Name, numHours.Value.ToString());
				writer.WriteAttributeString(numMinutes.Name, numMinutes.Value.ToString());
				writer.WriteAttributeString(numSeconds.Name, numSeconds.Value.ToString());
				writer.WriteEndElement();

				writer.WriteEndElement();

				// Write recurse
				writer.WriteElementString(recurse.Name, recurse.Checked.ToString());

				writer.WriteEndElement();
				writer.WriteEndDocument();
				// Because CloseOutput is set, closing the writer also flushes and closes the file.
				writer.Close();
				writer.Dispose();

				// Set dialog result
				DialogResult = DialogResult.OK;

				// ShowDialog then returns OK, which the caller treats as the signal to reload the
				// settings and wake the changer.
				Close();
			}
		}

		private void SettingsForm_Load(object sender, EventArgs e)
		{
			// The form instance is shown again on each options request, so a message left from the
			// last showing is cleared on load.
			if (msgLabel.Text != null)
				msgLabel_Leave(null, null);
		}

		private void msgLabel_Leave(object sender, EventArgs e)
		{
			msgLabel.Text = "";
		}

		private void addButton_Click(object sender, EventArgs e)
		{
			// The using block disposes the folder dialog on every return path, including the early
			// returns.
			using(FolderBrowserDialog dialog = new FolderBrowserDialog())
			{
				// Display dialog box
				if (dialog.ShowDialog() != DialogResult.OK)
					return;

				// Contains uses string equality, which is case-sensitive, so the same folder typed
				// with different letter case counts as new.
				if (dList.Items.Contains(dialog.SelectedPath))
				{
					// invalid input
					msgLabel.Text = "Duplicate. This directory has already been selected.";
					msgLabel.Focus();
					return;
				}

				// Add selected directory to list box
				dList.Items.Add(dialog.SelectedPath);
			}
		}

		private void removeButton_Click(object sender, EventArgs e)
		{
			if (dList.SelectedItems.Count == 0)
				return;
			// The selection is copied and cleared first, so each selected folder is removed by
			// value, whatever the list does with the selected indices of the items that move up.
			object[] selected = new object[dList.SelectedItems.Count];
			// Copies the selected items before the list changes underneath them.
			dList.SelectedItems.CopyTo(selected, 0);
			dList.ClearSelected();
			foreach (object item in selected)
				dList.Items.Remove(item);
		}

		/// <summary>
		/// This acts only when Random becomes checked; unchecking it does nothing here, because
		/// timed_CheckedChanged handles the other half.
		/// </summary>
		private void random_CheckedChanged(object sender, EventArgs e)
		{
			if (random.Checked == true)
			{
				numHours.Enabled = false;
				numMinutes.Enabled = false;
				numSeconds.Enabled = false;
			}
		}

		private void timed_CheckedChanged(object sender, EventArgs e)
		{
			// Together with random_CheckedChanged, this leaves the three time fields enabled
			// exactly when Timed is selected.
			if (timed.Checked == true)
			{
				numHours.Enabled = true;
				numMinutes.Enabled = true;
				numSeconds.Enabled = true;
			}
		}
		#endregion
	}
}
