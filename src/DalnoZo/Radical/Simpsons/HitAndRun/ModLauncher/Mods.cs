/*
 * Provides a modal dialog for editing the launcher's mod list and extra mod folders. On Load it
 * reads both from LauncherSettings, and it writes them back only when OK is pressed. ModList holds
 * each mod's name, path and disabled flag, keyed by name, and ListBox1 shows the same keys, so the
 * selected item doubles as the lookup key. ModsFolders and ListBox2 are kept in the same order, so
 * one selected index addresses both. UpdateLock makes the "Disabled" checkbox ignore changes the
 * dialog makes itself while showing a selection.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Util = DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport.Util;
using static DalnoZo.Radical.Simpsons.HitAndRun.ModLauncherSupport.Util;
namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
{
	/// <summary>
	/// Holds both the form's controls and the editing state that Save later persists; nothing
	/// reaches settings until Save runs.
	/// </summary>
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public class Mods : Form
	{
		private IContainer components;
		
		/// <summary>
		/// The control fields are read and written through the properties below, whose setters
		/// attach this form's event handlers to whatever control is assigned.
		/// </summary>
		[AccessedThroughProperty("ListBox1")]
		private ListBox _ListBox1;

		[AccessedThroughProperty("Button1")]
		private Button _Button1;

		[AccessedThroughProperty("Button2")]
		private Button _Button2;

		[AccessedThroughProperty("Button3")]
		private Button _Button3;

		[AccessedThroughProperty("Button4")]
		private Button _Button4;

		[AccessedThroughProperty("TextBox1")]
		private TextBox _TextBox1;

		[AccessedThroughProperty("Button5")]
		private Button _Button5;

		[AccessedThroughProperty("Button6")]
		private Button _Button6;

		[AccessedThroughProperty("CheckBox2")]
		private CheckBox _CheckBox2;

		[AccessedThroughProperty("TabControl1")]
		private TabControl _TabControl1;

		[AccessedThroughProperty("TabPage1")]
		private TabPage _TabPage1;

		[AccessedThroughProperty("TabPage2")]
		private TabPage _TabPage2;

		[AccessedThroughProperty("Button7")]
		private Button _Button7;

		[AccessedThroughProperty("ListBox2")]
		private ListBox _ListBox2;

		[AccessedThroughProperty("Button9")]
		private Button _Button9;

		[AccessedThroughProperty("Button8")]
		private Button _Button8;

		/// <summary>
		/// Names are unique keys here; Dictionary.Add throws on a repeat, so a name present in both
		/// the enabled and disabled settings sections makes Mods_Load throw.
		/// </summary>
		public Dictionary<string, Mod> ModList;
		
		/// <summary>
		/// One mod entry; Name is also its ModList key and its ListBox1 text.
		/// </summary>
		public class Mod
		{
			public string Name;
			public string Path;
			/// <summary>
			/// Chooses which settings key Save writes the mod under, "Mods\Disabled" when true and
			/// "Mods" otherwise.
			/// </summary>
			public bool Disabled;

			public Mod(string Name, string Path, bool Disabled)
			{
				this.Name = Name;
				this.Path = Path;
				this.Disabled = Disabled;
			}
		}

		/// <summary>
		/// While locked, CheckBox2_CheckedChanged returns without touching ModList; Mods_Load
		/// unlocks it after filling the lists.
		/// </summary>
		public UpdateLock UpdateLock;
		
		/// <summary>
		/// Index i here is the same folder as ListBox2 item i; add and remove paths change both
		/// together.
		/// </summary>
		public List<string> ModsFolders;

		/// <summary>
		/// The collections are created before InitializeComponent, so the handlers its property
		/// setters attach find them in place.
		/// </summary>
		public Mods()
		{
		    Load += new EventHandler(Mods_Load);
			ModList = new Dictionary<string, Mod>();
			UpdateLock = new UpdateLock(1);
			ModsFolders = new List<string>();
			InitializeComponent();
		}

		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		/// <summary>
		/// Builds an "Additional Mods" tab and an "Additional Mods Folders" tab inside TabControl1,
		/// with OK, Cancel and Open Mods Folder below. Enter triggers Button1 through AcceptButton,
		/// and Escape or Button4 close with Cancel without saving. Every selection-dependent
		/// control starts disabled until a list selection enables it.
		/// </summary>
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			ListBox1 = new ListBox();
			Button1 = new Button();
			Button2 = new Button();
			Button3 = new Button();
			Button4 = new Button();
			TextBox1 = new TextBox();
			Button5 = new Button();
			Button6 = new Button();
			CheckBox2 = new CheckBox();
			TabControl1 = new TabControl();
			TabPage1 = new TabPage();
			TabPage2 = new TabPage();
			Button7 = new Button();
			Button8 = new Button();
			Button9 = new Button();
			ListBox2 = new ListBox();
			TabControl1.SuspendLayout();
			TabPage1.SuspendLayout();
			TabPage2.SuspendLayout();
			SuspendLayout();
			ListBox1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			ListBox1.FormattingEnabled = true;
			ListBox1.IntegralHeight = false;
			ListBox ListBox1_ = ListBox1;
			Point point = default(Point);
			point.X = 6;
			point.Y = 6;
			ListBox1_.Location = point;
			ListBox1.Name = "ListBox1";
			ListBox ListBox1__ = ListBox1;
			Size size = default(Size);
			size.Width = 597;
			size.Height = 219;
			ListBox1__.Size = size;
			ListBox1.TabIndex = 1;
			Button1.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			Button Button1_ = Button1;
			Point point_ = default(Point);
			point_.X = 473;
			point_.Y = 304;
			Button1_.Location = point_;
			Button1.Name = "Button1";
			Button Button1__ = Button1;
			Size size_ = default(Size);
			size_.Width = 75;
			size_.Height = 23;
			Button1__.Size = size_;
			Button1.TabIndex = 2;
			Button1.Text = "OK";
			Button1.UseVisualStyleBackColor = true;
			Button2.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			Button2.Enabled = false;
			Button Button2_ = Button2;
			Point point__ = default(Point);
			point__.X = 87;
			point__.Y = 231;
			Button2_.Location = point__;
			Button2.Name = "Button2";
			Button Button2__ = Button2;
			Size size__ = default(Size);
			size__.Width = 75;
			size__.Height = 23;
			Button2__.Size = size__;
			Button2.TabIndex = 3;
			Button2.Text = "Remove";
			Button2.UseVisualStyleBackColor = true;
			Button3.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			Button Button3_ = Button3;
			Point point___ = default(Point);
			point___.X = 6;
			point___.Y = 231;
			Button3_.Location = point___;
			Button3.Name = "Button3";
			Button Button3__ = Button3;
			Size size___ = default(Size);
			size___.Width = 75;
			size___.Height = 23;
			Button3__.Size = size___;
			Button3.TabIndex = 4;
			Button3.Text = "Add...";
			Button3.UseVisualStyleBackColor = true;
			Button4.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			Button4.DialogResult = DialogResult.Cancel;
			Button Button4_ = Button4;
			Point point____ = default(Point);
			point____.X = 554;
			point____.Y = 304;
			Button4_.Location = point____;
			Button4.Name = "Button4";
			Button Button4__ = Button4;
			Size size____ = default(Size);
			size____.Width = 75;
			size____.Height = 23;
			Button4__.Size = size____;
			Button4.TabIndex = 6;
			Button4.Text = "Cancel";
			Button4.UseVisualStyleBackColor = true;
			TextBox1.Anchor = AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			TextBox1.Enabled = false;
			TextBox TextBox1_ = TextBox1;
			Point point_____ = default(Point);
			point_____.X = 168;
			point_____.Y = 233;
			TextBox1_.Location = point_____;
			TextBox1.Name = "TextBox1";
			TextBox1.ReadOnly = true;
			TextBox TextBox1__ = TextBox1;
			Size size_____ = default(Size);
			size_____.Width = 247;
			size_____.Height = 20;
			TextBox1__.Size = size_____;
			TextBox1.TabIndex = 8;
			Button5.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			Button5.Enabled = false;
			Button Button5_ = Button5;
			Point point______ = default(Point);
			point______.X = 421;
			point______.Y = 231;
			Button5_.Location = point______;
			Button5.Name = "Button5";
			Button Button5__ = Button5;
			Size size______ = default(Size);
			size______.Width = 109;
			size______.Height = 23;
			Button5__.Size = size______;
			Button5.TabIndex = 9;
			Button5.Text = "Show In Explorer";
			Button5.UseVisualStyleBackColor = true;
			Button6.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			Button Button6_ = Button6;
			Point point_______ = default(Point);
			point_______.X = 12;
			point_______.Y = 304;
			Button6_.Location = point_______;
			Button6.Name = "Button6";
			Button Button6__ = Button6;
			Size size_______ = default(Size);
			size_______.Width = 120;
			size_______.Height = 23;
			Button6__.Size = size_______;
			Button6.TabIndex = 10;
			Button6.Text = "Open Mods Folder";
			Button6.UseVisualStyleBackColor = true;
			CheckBox2.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			CheckBox2.AutoSize = true;
			CheckBox2.Enabled = false;
			CheckBox CheckBox2_ = CheckBox2;
			Point point________ = default(Point);
			point________.X = 536;
			point________.Y = 235;
			CheckBox2_.Location = point________;
			CheckBox2.Name = "CheckBox2";
			CheckBox CheckBox2__ = CheckBox2;
			Size size________ = default(Size);
			size________.Width = 67;
			size________.Height = 17;
			CheckBox2__.Size = size________;
			CheckBox2.TabIndex = 11;
			CheckBox2.Text = "Disabled";
			CheckBox2.UseVisualStyleBackColor = true;
			TabControl1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			TabControl1.Controls.Add(TabPage1);
			TabControl1.Controls.Add(TabPage2);
			TabControl TabControl1_ = TabControl1;
			Point point_________ = default(Point);
			point_________.X = 12;
			point_________.Y = 12;
			TabControl1_.Location = point_________;
			TabControl1.Name = "TabControl1";
			TabControl1.SelectedIndex = 0;
			TabControl TabControl1__ = TabControl1;
			Size size_________ = default(Size);
			size_________.Width = 617;
			size_________.Height = 286;
			TabControl1__.Size = size_________;
			TabControl1.TabIndex = 12;
			TabPage1.Controls.Add(ListBox1);
			TabPage1.Controls.Add(CheckBox2);
			TabPage1.Controls.Add(TextBox1);
			TabPage1.Controls.Add(Button3);
			TabPage1.Controls.Add(Button5);
			TabPage1.Controls.Add(Button2);
			TabPage TabPage1_ = TabPage1;
			Point point__________ = default(Point);
			point__________.X = 4;
			point__________.Y = 22;
			TabPage1_.Location = point__________;
			TabPage1.Name = "TabPage1";
			TabPage TabPage1__ = TabPage1;
			Padding padding = default(Padding);
			padding.All = 3;
			TabPage1__.Padding = padding;
			TabPage TabPage1___ = TabPage1;
			Size size__________ = default(Size);
			size__________.Width = 609;
			size__________.Height = 260;
			TabPage1___.Size = size__________;
			TabPage1.TabIndex = 0;
			TabPage1.Text = "Additional Mods";
			TabPage1.UseVisualStyleBackColor = true;
			TabPage2.Controls.Add(ListBox2);
			TabPage2.Controls.Add(Button9);
			TabPage2.Controls.Add(Button8);
			TabPage2.Controls.Add(Button7);
			TabPage TabPage2_ = TabPage2;
			Point point___________ = default(Point);
			point___________.X = 4;
			point___________.Y = 22;
			TabPage2_.Location = point___________;
			TabPage2.Name = "TabPage2";
			TabPage TabPage2__ = TabPage2;
			Padding padding_ = default(Padding);
			padding_.All = 3;
			TabPage2__.Padding = padding_;
			TabPage TabPage2___ = TabPage2;
			Size size___________ = default(Size);
			size___________.Width = 609;
			size___________.Height = 260;
			TabPage2___.Size = size___________;
			TabPage2.TabIndex = 1;
			TabPage2.Text = "Additional Mods Folders";
			TabPage2.UseVisualStyleBackColor = true;
			Button7.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			Button Button7_ = Button7;
			Point point____________ = default(Point);
			point____________.X = 6;
			point____________.Y = 231;
			Button7_.Location = point____________;
			Button7.Name = "Button7";
			Button Button7__ = Button7;
			Size size____________ = default(Size);
			size____________.Width = 75;
			size____________.Height = 23;
			Button7__.Size = size____________;
			Button7.TabIndex = 0;
			Button7.Text = "Add...";
			Button7.UseVisualStyleBackColor = true;
			Button8.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			Button8.Enabled = false;
			Button Button8_ = Button8;
			Point point_____________ = default(Point);
			point_____________.X = 87;
			point_____________.Y = 231;
			Button8_.Location = point_____________;
			Button8.Name = "Button8";
			Button Button8__ = Button8;
			Size size_____________ = default(Size);
			size_____________.Width = 75;
			size_____________.Height = 23;
			Button8__.Size = size_____________;
			Button8.TabIndex = 1;
			Button8.Text = "Remove";
			Button8.UseVisualStyleBackColor = true;
			Button9.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
			Button9.Enabled = false;
			Button Button9_ = Button9;
			Point point______________ = default(Point);
			point______________.X = 168;
			point______________.Y = 231;
			Button9_.Location = point______________;
			Button9.Name = "Button9";
			Button Button9__ = Button9;
			Size size______________ = default(Size);
			size______________.Width = 109;
			size______________.Height = 23;
			Button9__.Size = size______________;
			Button9.TabIndex = 10;
			Button9.Text = "Show In Explorer";
			Button9.UseVisualStyleBackColor = true;
			ListBox2.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
			ListBox2.FormattingEnabled = true;
			ListBox2.IntegralHeight = false;
			ListBox ListBox2_ = ListBox2;
			Point point_______________ = default(Point);
			point_______________.X = 6;
			point_______________.Y = 6;
			ListBox2_.Location = point_______________;
			ListBox2.Name = "ListBox2";
			ListBox ListBox2__ = ListBox2;
			Size size_______________ = default(Size);
			size_______________.Width = 597;
			size_______________.Height = 219;
			ListBox2__.Size = size_______________;
			ListBox2.TabIndex = 11;
			AcceptButton = Button1;
			AllowDrop = true;
			SizeF sizef = default(SizeF);
            sizef.Width = 6;
            sizef.Height = 13;
			AutoScaleDimensions = sizef;
			AutoScaleMode = AutoScaleMode.Font;
			CancelButton = Button4;
			Size size________________ = default(Size);
			size________________.Width = 641;
            size________________.Height = 339;
			ClientSize = size________________;
			this.Controls.Add(TabControl1);
			this.Controls.Add(Button6);
			this.Controls.Add(Button4);
			this.Controls.Add(Button1);
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "Mods";
			ShowIcon = false;
			ShowInTaskbar = false;
			StartPosition = FormStartPosition.CenterParent;
			Text = "Mods...";
			TabControl1.ResumeLayout(false);
			TabPage1.ResumeLayout(false);
			TabPage1.PerformLayout();
			TabPage2.ResumeLayout(false);
			ResumeLayout(false);
		}

		/// <summary>
		/// Each setter detaches its handlers from the old control before attaching them to the new
		/// one. Delegates built from the same instance method compare equal, so the fresh delegates
		/// in -= still remove the earlier ones.
		/// </summary>
		internal  virtual ListBox ListBox1
		{
			get
			{
				return this._ListBox1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(ListBox1_SelectedIndexChanged);
		        KeyEventHandler handle = new KeyEventHandler(ListBox1_KeyDown);
				if (_ListBox1 != null)
				{
                    _ListBox1.SelectedIndexChanged -= handler;
				    _ListBox1.KeyDown -= handle;
				}
				_ListBox1 = value;
				if (_ListBox1 != null)
				{
                    _ListBox1.SelectedIndexChanged += handler;
				    _ListBox1.KeyDown += handle;
                }
            }
		}

		internal  virtual Button Button1
		{
			get
			{
				return this._Button1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(Button1_Click);
                if (_Button1 != null)
                {
                    _Button1.Click -= handler;
                }
                _Button1 = value;
                if (_Button1 != null)
                {
                    _Button1.Click += handler;
                }
            }
		}

		internal  virtual Button Button2
		{
			get
			{
				return this._Button2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(Button2_Click);
                if (_Button2 != null)
                {
                    _Button2.Click -= handler;
                }
                _Button2 = value;
                if (_Button2 != null)
                {
                    _Button2.Click += handler;
                }
            }
		}

		internal  virtual Button Button3
		{
			get
			{
				return this._Button3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(Button3_Click);
                if (_Button3 != null)
                {
                    _Button3.Click -= handler;
                }
                _Button3 = value;
                if (_Button3 != null)
                {
                    _Button3.Click += handler;
                }
            }
		}

		/// <summary>
		/// No handler is needed here; closing comes from Button4's DialogResult set in
		/// InitializeComponent.
		/// </summary>
		internal  virtual Button Button4
		{
			get
			{
				return this._Button4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        _Button4 = value;
            }
		}

		internal  virtual TextBox TextBox1
		{
			get
			{
				return this._TextBox1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
                _TextBox1 = value;
            }
		}

		internal  virtual Button Button5
		{
			get
			{
				return this._Button5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(Button5_Click);
                if (_Button5 != null)
                {
                    _Button5.Click -= handler;
                }
                _Button5 = value;
                if (_Button5 != null)
                {
                    _Button5.Click += handler;
                }
            }
		}

		internal  virtual Button Button6
		{
			get
			{
				return this._Button6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(Button6_Click);
                if (_Button6 != null)
                {
                    _Button6.Click -= handler;
                }
                _Button6 = value;
                if (_Button6 != null)
                {
                    _Button6.Click += handler;
                }
            }
		}

		internal  virtual CheckBox CheckBox2
		{
			get
			{
				return this._CheckBox2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(CheckBox2_CheckedChanged);
                if (_CheckBox2 != null)
                {
                    _CheckBox2.CheckedChanged -= handler;
                }
                _CheckBox2 = value;
                if (_CheckBox2 != null)
                {
                    _CheckBox2.CheckedChanged += handler;
                }
            }
		}

		internal  virtual TabControl TabControl1
		{
			get
			{
				return this._TabControl1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
                _TabControl1 = value;
            }
		}

		internal  virtual TabPage TabPage1
		{
			get
			{
				return this._TabPage1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
                _TabPage1 = value;
            }
		}

		internal  virtual TabPage TabPage2
		{
			get
			{
				return this._TabPage2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
                _TabPage2 = value;
            }
		}

		internal  virtual Button Button7
		{
			get
			{
				return this._Button7;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(Button7_Click);
                if (_Button7 != null)
                {
                    _Button7.Click -= handler;
                }
                _Button7 = value;
                if (_Button7 != null)
                {
                    _Button7.Click += handler;
                }
            }
		}

		internal  virtual ListBox ListBox2
		{
			get
			{
				return this._ListBox2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(ListBox2_SelectedIndexChanged);
                if (_ListBox2 != null)
                {
                    _ListBox2.SelectedIndexChanged -= handler;
                }
                _ListBox2 = value;
                if (_ListBox2 != null)
                {
                    _ListBox2.SelectedIndexChanged += handler;
                }
            }
		}

		internal  virtual Button Button9
		{
			get
			{
				return this._Button9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(Button9_Click);
                if (_Button9 != null)
                {
                    _Button9.Click -= handler;
                }
                _Button9 = value;
                if (_Button9 != null)
                {
                    _Button9.Click += handler;
                }
            }
		}

		internal  virtual Button Button8
		{
			get
			{
				return this._Button8;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
            {
		        EventHandler handler = new EventHandler(Button8_Click);
                if (_Button8 != null)
                {
                    _Button8.Click -= handler;
                }
                _Button8 = value;
                if (_Button8 != null)
                {
                    _Button8.Click += handler;
                }
            }
		}

		
		/// <summary>
		/// Both settings sections are emptied first and then rewritten from ModList, so mods
		/// removed in the dialog disappear and a mod whose Disabled flag changed moves to the other
		/// section. The folder list is stored as one array value under the root section.
		/// </summary>
		public void Save() {
            string[] names = LauncherSettings.GetValueNames("Mods");
            foreach (string key in names)
            {
                LauncherSettings.Delete("Mods", key);
            }
            string[] disabledNames = LauncherSettings.GetValueNames("Mods\\Disabled");
            foreach (string key in disabledNames)
            {
                LauncherSettings.Delete("Mods\\Disabled", key);
            }
            foreach (KeyValuePair<string, Mod> pair in this.ModList)
            {
                if (pair.Value.Disabled)
                {
                    LauncherSettings.Set("Mods\\Disabled", pair.Value.Name, pair.Value.Path);
                }
                else
                {
                    LauncherSettings.Set("Mods", pair.Value.Name, pair.Value.Path);
                }
            }
            LauncherSettings.Set(null, "Mods Folders", this.ModsFolders.ToArray());
        }

		/// <summary>
		/// Saves first, because setting DialogResult closes the modal dialog.
		/// </summary>
		private void Button1_Click(object sender, EventArgs e)
		{
			this.Save();
			this.DialogResult = DialogResult.OK;
		}

		/// <summary>
		/// Reads enabled mods before disabled ones, so ListBox1 lists every enabled mod ahead of
		/// the disabled ones.
		/// </summary>
		private void Mods_Load(object sender, EventArgs e)
		{
			string[] names = LauncherSettings.GetValueNames("Mods");
			foreach (string key in names)
			{
				string path = LauncherSettings.GetString("Mods", key);
				this.ModList.Add(key, new Mod(key, path, false));
				this.ListBox1.Items.Add(key);
			}
			string[] disabledNames = LauncherSettings.GetValueNames("Mods\\Disabled");
			foreach (string key in disabledNames)
			{
				string path = LauncherSettings.GetString("Mods\\Disabled", key);
				this.ModList.Add(key, new Mod(key, path, true));
				this.ListBox1.Items.Add(key);
			}
			// A missing "Mods Folders" value comes back as null and leaves the folder list empty.
			string[] ModsFolders = LauncherSettings.GetStrings(null, "Mods Folders");
			if (ModsFolders != null)
			{
				foreach (string folder in ModsFolders) {
					this.ModsFolders.Add(folder);
					this.ListBox2.Items.Add(folder);
				}
			}
			this.UpdateLock.Unlock();
		}

		
		/// <summary>
		/// Assumes a selection exists; callers check SelectedIndex or rely on Button2 being enabled
		/// only with a selection. The dictionary entry is removed by the item's text, and the list
		/// item by its index.
		/// </summary>
		public void RemoveMod() {
			this.ModList.Remove((string)this.ListBox1.SelectedItem);
			this.ListBox1.Items.RemoveAt(this.ListBox1.SelectedIndex);
		}

		private void Button2_Click(object sender, EventArgs e)
		{
			this.RemoveMod();
		}

		private void ListBox1_KeyDown(object sender, KeyEventArgs e)
		{
			// The index check keeps Delete on an empty selection from reaching RemoveMod.
			if (e.KeyCode == Keys.Delete && this.ListBox1.SelectedIndex != -1)
			{
				this.RemoveMod();
			}
		}

		/// <summary>
		/// The four mod controls follow whether anything is selected. When the selection clears,
		/// TextBox1 keeps the last path but is disabled. Setting Checked is wrapped in Lock/Unlock
		/// so CheckBox2_CheckedChanged treats it as display, not a user edit.
		/// </summary>
		public void UpdateSelectedMod()
		{
			this.Button2.Enabled = this.ListBox1.SelectedIndex != -1;
			this.Button5.Enabled = this.ListBox1.SelectedIndex != -1;
			this.TextBox1.Enabled = this.ListBox1.SelectedIndex != -1;
			this.CheckBox2.Enabled = this.ListBox1.SelectedIndex != -1;
			if (this.ListBox1.SelectedIndex != -1)
			{
				this.TextBox1.Text = this.ModList[(string)this.ListBox1.SelectedItem].Path;
				this.UpdateLock.Lock();
				this.CheckBox2.Checked = this.ModList[(string)this.ListBox1.SelectedItem].Disabled;
				this.UpdateLock.Unlock();
			}
		}

		public void UpdateSelectedModsFolder()
		{
			this.Button8.Enabled = this.ListBox2.SelectedIndex != -1;
			this.Button9.Enabled = this.ListBox2.SelectedIndex != -1;
		}
		
		private void ListBox1_SelectedIndexChanged(object sender, EventArgs e)
		{
			this.UpdateSelectedMod();
		}

		/// <summary>
		/// Requires a Meta.ini file directly inside the folder; for Path "C:\Mods\Foo" it checks
		/// "C:\Mods\Foo\Meta.ini". Both checks run before anything is added, so a failure leaves
		/// ModList and ListBox1 unchanged.
		/// </summary>
		public void AddMod(string Name, string Path) {
			if (!System.IO.File.Exists(Path + "\\Meta.ini")) {
				throw new System.IO.FileNotFoundException("Could not find '" + Path + "\\Meta.ini'.", Path + "\\Meta.ini");
			}
			if (this.ModList.ContainsKey(Name)) {
				throw new Exception("This mod's name is already in use.");
			}
			this.ListBox1.Items.Add(Name);
			this.ModList.Add(Name, new Mod(Name, Path, false));
		}

		/// <summary>
		/// Uses the folder's last path segment as the mod name, so "C:\Mods\Foo" becomes "Foo".
		/// </summary>
		public void AddMod(string Path) {
			AddMod(System.IO.Path.GetFileName(Path), Path);
		}

		/// <summary>
		/// Accepts any path without checking for duplicates or existence.
		/// </summary>
		public void AddModsFolder(string Path) {
			this.ListBox2.Items.Add(Path);
			this.ModsFolders.Add(Path);
		}

		/// <summary>
		/// Keeps reopening the folder picker after a failed add, for example a missing Meta.ini or
		/// a name in use, until an add succeeds or the user cancels.
		/// </summary>
		private void Button3_Click(object sender, EventArgs e)
		{
			using (FolderBrowserDialog dialog = new FolderBrowserDialog())
			{
				dialog.Description = "Mod:";
				dialog.ShowNewFolderButton = false;
				while (dialog.ShowDialog() == DialogResult.OK) {
					try {
						AddMod(dialog.SelectedPath);
						break;
					}
					catch (Exception exception) {
						TaskMessage.Show(My.MyProject.Application.ApplicationContext, My.MyProject.Application.Info, TaskMessage.TaskMessageIcon.Error, TaskMessage.TaskMessageButtons.OK, exception.Message, null, false, false);
					}
				}
			}
		}

		private void Button5_Click(object sender, EventArgs e)
		{
			// Button5 is enabled only while a mod is selected, so the selected item is a valid
			// ModList key.
			LauncherWindow.ShowInExplorer(this.ModList[(string)this.ListBox1.SelectedItem].Path);
		}

		private void Button6_Click(object sender, EventArgs e)
		{
			// CreateDirectory leaves an existing folder alone, so opening the folder works on
			// first use.
			string ModDirectory = Util.GetUserDataPath() + "\\Mods";
			System.IO.Directory.CreateDirectory(ModDirectory);
			System.Diagnostics.Process.Start(ModDirectory);
		}

		private void CheckBox2_CheckedChanged(object sender, EventArgs e)
		{
			// Returns while UpdateSelectedMod is setting the box itself.
			if (this.UpdateLock.IsLocked())
			{
				return;
			}
			// Writes only to the in-memory mod; settings change when Save runs.
			this.ModList[(string)this.ListBox1.SelectedItem].Disabled = this.CheckBox2.Checked;
		}

		private void Button7_Click(object sender, EventArgs e)
		{
			using (FolderBrowserDialog dialog = new FolderBrowserDialog())
			{
				dialog.Description = "Mods Folder:";
				// Unlike the mod picker, this one allows creating a new folder and adds the first
				// choice without validation.
				dialog.ShowNewFolderButton = true;
				if (dialog.ShowDialog() == DialogResult.OK)
				{
					this.AddModsFolder(dialog.SelectedPath);
				}
			}
		}

		private void Button9_Click(object sender, EventArgs e)
		{
			// Works because ModsFolders and ListBox2 share the same order.
			System.Diagnostics.Process.Start(this.ModsFolders[this.ListBox2.SelectedIndex]);
		}

		private void Button8_Click(object sender, EventArgs e)
		{
			// The list entry is removed first, because removing the ListBox2 item changes
			// SelectedIndex.
			this.ModsFolders.RemoveAt(this.ListBox2.SelectedIndex);
			this.ListBox2.Items.RemoveAt(this.ListBox2.SelectedIndex);
		}

		private void ListBox2_SelectedIndexChanged(object sender, EventArgs e) {
			this.UpdateSelectedModsFolder();
		}

		private void Button10_Click(object sender, EventArgs e)
		{
		}
	}
}
