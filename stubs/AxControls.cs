// Stand-ins for the ActiveX controls that frmMain hosts through AxComctlLib (toolbar, status bar,
// image list) and AxMSComDlg (common dialog). There is no COM here: these are plain WinForms
// controls with the members that FalconWpck3VBDemo calls.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Windows.Forms;

namespace AxComctlLib
{
	/// <summary>
	/// A control's saved state as the form's resources hold it: text that the control reads.
	/// Mono's AxHost.State keeps no data, so this type carries its own.
	/// </summary>
	[TypeConverter(typeof(ControlStateConverter))]
	public class ControlState : AxHost.State
	{
		public readonly string Text;

		public ControlState(string text) : base(new MemoryStream(), 1, false, null)
		{
			Text = text;
		}
	}

	public class ControlStateConverter : TypeConverter
	{
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			return sourceType == typeof(string) || base.CanConvertFrom(context, sourceType);
		}

		public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
		{
			return value is string ? new ControlState((string)value) : base.ConvertFrom(context, culture, value);
		}
	}

	/// <summary>
	/// A toolbar button, known by its key.
	/// </summary>
	public class Button : ToolBarButton
	{
		public string Key { get { return Name; } }
	}

	public class IToolbarEvents_ButtonClickEvent : EventArgs
	{
		public Button button;

		public IToolbarEvents_ButtonClickEvent(Button button)
		{
			this.button = button;
		}
	}

	public delegate void IToolbarEvents_ButtonClickEventHandler(object sender, IToolbarEvents_ButtonClickEvent e);

	/// <summary>
	/// Its state lists the buttons, separated by ';', each "Key,ToolTipText,Enabled". Buttons are
	/// reached by key as Buttons("Key").
	/// </summary>
	public class AxToolbar : ToolBar, ISupportInitialize
	{
		public new event IToolbarEvents_ButtonClickEventHandler ButtonClick;

		/// <summary>
		/// The buttons' images are missing art: each shows the same blank placeholder.
		/// </summary>
		public AxToolbar()
		{
			ShowToolTips = true;
			ImageList = new ImageList();
			ImageList.Images.Add(new Bitmap(16, 16));
		}

		public AxHost.State OcxState
		{
			set
			{
				Buttons.Clear();
				foreach (string entry in ((ControlState)value).Text.Split(';'))
				{
					string[] fields = entry.Split(',');
					Buttons.Add(new Button { Name = fields[0], ImageIndex = 0, ToolTipText = fields[1], Enabled = bool.Parse(fields[2]) });
				}
			}
		}

		protected override void OnButtonClick(ToolBarButtonClickEventArgs e)
		{
			if (ButtonClick != null)
				ButtonClick(this, new IToolbarEvents_ButtonClickEvent((Button)e.Button));
		}

		public void BeginInit() { }
		public void EndInit() { }
	}

	/// <summary>
	/// Its panels are counted from 1, as Panels(1). The program's state for it names no panels, so
	/// it keeps the one empty panel it starts with.
	/// </summary>
	public class AxStatusBar : StatusBar, ISupportInitialize
	{
		public AxStatusBar()
		{
			ShowPanels = true;
			base.Panels.Add(new StatusBarPanel { AutoSize = StatusBarPanelAutoSize.Spring });
		}

		public new PanelCollection Panels { get { return new PanelCollection(base.Panels); } }

		public AxHost.State OcxState { set { } }

		public class PanelCollection
		{
			readonly StatusBarPanelCollection panels;

			internal PanelCollection(StatusBarPanelCollection panels) { this.panels = panels; }

			public StatusBarPanel this[int index] { get { return panels[index - 1]; } }
		}

		public void BeginInit() { }
		public void EndInit() { }
	}

	/// <summary>
	/// A placeholder: the images are missing art, and the list is invisible at run time.
	/// </summary>
	public class AxImageList : Control, ISupportInitialize
	{
		public AxImageList() { Visible = false; }

		public AxHost.State OcxState { set { } }

		public void BeginInit() { }
		public void EndInit() { }
	}
}

namespace AxMSComDlg
{
	/// <summary>
	/// The common dialog, invisible at run time, handing on to WinForms' file and print dialogs.
	/// FileName is empty after Cancel.
	/// </summary>
	public class AxCommonDialog : Control, ISupportInitialize
	{
		public string Filter = "";
		public string FileName = "";

		public AxCommonDialog() { Visible = false; }

		public AxHost.State OcxState { set { } }

		public void ShowOpen() { Show(new OpenFileDialog()); }

		public void ShowSave() { Show(new SaveFileDialog()); }

		void Show(FileDialog dialog)
		{
			using (dialog)
			{
				dialog.Filter = Filter;
				dialog.FileName = FileName;
				FileName = dialog.ShowDialog() == DialogResult.OK ? dialog.FileName : "";
			}
		}

		public void ShowPrinter()
		{
			using (PrintDialog dialog = new PrintDialog { PrinterSettings = new PrinterSettings() })
				dialog.ShowDialog();
		}

		public void BeginInit() { }
		public void EndInit() { }
	}
}
