using System;
using System.Windows.Forms;
using WindowsApplication2;

namespace Example
{
	/// <summary>
	/// Shows the read dialog, then the write dialog, each preset by the caller, and prints what
	/// each returns after OK.
	/// </summary>
	class Program
	{
		[STAThread]
		static void Main()
		{
			using (PropertyReadDlg read = new PropertyReadDlg())
			{
				read.ObjectID = 1; read.PropertyID = 11; read.Index = 1; read.Elements = 1; read.Datatype = "PT_UNSIGNED_CHAR";
				if (read.ShowDialog() == DialogResult.OK)
					Console.WriteLine("Read:  ObjectID={0} PropertyID={1} Index={2} Elements={3} Datatype={4}",
						read.ObjectID, read.PropertyID, read.Index, read.Elements, read.Datatype);
			}

			using (PropertyWriteDlg write = new PropertyWriteDlg())
			{
				write.ObjectID = 1; write.PropertyID = 11; write.Index = 1; write.Elements = 2; write.Datatype = "PT_UNSIGNED_CHAR"; write.Data = "0x12 0x34";
				if (write.ShowDialog() == DialogResult.OK)
					Console.WriteLine("Write: ObjectID={0} PropertyID={1} Index={2} Elements={3} Datatype={4} Data={5}",
						write.ObjectID, write.PropertyID, write.Index, write.Elements, write.Datatype, write.Data);
			}
		}
	}
}
