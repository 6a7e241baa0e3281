// Stand-in for Microsoft.VisualBasic.Compatibility.VB6, the VB6 compatibility library, which is
// not to be had here. It holds only the members that FalconWpck3VBDemo calls.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
	/// <summary>
	/// A VB module: its members are reached unqualified after Imports of this namespace.
	/// </summary>
	[Microsoft.VisualBasic.CompilerServices.StandardModule]
	public static class Support
	{
		const double TwipsPerInch = 1440;
		static readonly Dictionary<Assembly, Dictionary<int, string>> stringTables = new Dictionary<Assembly, Dictionary<int, string>>();
		static readonly ConditionalWeakTable<ComboBox, Dictionary<int, int>> itemData = new ConditionalWeakTable<ComboBox, Dictionary<int, int>>();

		static PointF ScreenDpi()
		{
			using (Graphics g = Graphics.FromHwnd(IntPtr.Zero))
				return new PointF(g.DpiX, g.DpiY);
		}

		public static double TwipsToPixelsX(double x) { return x * ScreenDpi().X / TwipsPerInch; }
		public static double TwipsToPixelsY(double y) { return y * ScreenDpi().Y / TwipsPerInch; }
		public static double PixelsToTwipsX(double x) { return x * TwipsPerInch / ScreenDpi().X; }
		public static double PixelsToTwipsY(double y) { return y * TwipsPerInch / ScreenDpi().Y; }

		/// <summary>
		/// The string with that id from the calling program's string table: the embedded resource
		/// StringTable.txt, one "id=text" a line. A missing id raises an error.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static string LoadResString(int id)
		{
			Assembly program = Assembly.GetCallingAssembly();
			Dictionary<int, string> table;
			if (!stringTables.TryGetValue(program, out table))
			{
				table = new Dictionary<int, string>();
				using (Stream stream = program.GetManifestResourceStream("StringTable.txt"))
				using (StreamReader reader = new StreamReader(stream))
				{
					string line;
					while ((line = reader.ReadLine()) != null)
					{
						int eq = line.IndexOf('=');
						if (eq > 0)
							table[int.Parse(line.Substring(0, eq))] = line.Substring(eq + 1);
					}
				}
				stringTables[program] = table;
			}
			string text;
			if (!table.TryGetValue(id, out text))
				throw new ArgumentException("Resource with identifier '" + id + "' not found");
			return text;
		}

		/// <summary>
		/// Modal 1 shows the form as a dialog of owner; 0 shows it modeless.
		/// </summary>
		public static void ShowForm(Form form, int modal, Form owner)
		{
			if (modal == 1)
				form.ShowDialog(owner);
			else
				form.Show(owner);
		}

		public static int GetItemData(ComboBox combo, int index)
		{
			int value;
			return itemData.GetOrCreateValue(combo).TryGetValue(index, out value) ? value : 0;
		}

		public static void SetItemData(ComboBox combo, int index, int value)
		{
			itemData.GetOrCreateValue(combo)[index] = value;
		}

		public static Array CopyArray(Array source)
		{
			return (Array)source.Clone();
		}
	}

	/// <summary>
	/// A control array of menu items: each item has an index, and a Click or Popup of any item is
	/// raised as the array's own, with the item as sender.
	/// </summary>
	public class MenuItemArray : Component, ISupportInitialize
	{
		readonly Dictionary<MenuItem, short> indices = new Dictionary<MenuItem, short>();

		public event EventHandler Click;
		public event EventHandler Popup;

		public MenuItemArray(IContainer container)
		{
			container.Add(this);
		}

		public void SetIndex(MenuItem item, short index)
		{
			if (!indices.ContainsKey(item))
			{
				item.Click += (sender, e) => { if (Click != null) Click(sender, e); };
				item.Popup += (sender, e) => { if (Popup != null) Popup(sender, e); };
			}
			indices[item] = index;
		}

		public short GetIndex(MenuItem item)
		{
			return indices[item];
		}

		public void BeginInit() { }
		public void EndInit() { }
	}
}
