using System;
using System.Collections.Generic;
using System.Reflection;
using System.Windows.Forms;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace WindowsApplication2.Tests
{
	/// <summary>
	/// Runs a modal call while a watcher timer plays the steps, each on a one-shot timer of its
	/// own so that a step may block in a modal box. A step starts when the previous one has ended
	/// and the dialog is on top. Message boxes are read and closed.
	/// </summary>
	static class DialogDriver
	{
		public static List<string> Run(Form dlg, params Action[] steps)
		{
			var boxes = new List<string>();
			int next = 0;
			bool running = false;
			var watcher = new Timer { Interval = 50 };
			watcher.Tick += (s, e) =>
			{
				foreach (Form f in Application.OpenForms)
				{
					if (f.GetType().Name == "MessageBoxForm" && f.Visible)
					{
						boxes.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
						f.Close();
						return;
					}
				}
				if (running || !dlg.Visible) return;
				Action step = next < steps.Length ? steps[next++] : dlg.Close;
				running = true;
				var once = new Timer { Interval = 1 };
				once.Tick += (s2, e2) => { once.Stop(); step(); running = false; };
				once.Start();
			};
			watcher.Start();
			dlg.ShowDialog();
			watcher.Stop();
			return boxes;
		}
	}
}
