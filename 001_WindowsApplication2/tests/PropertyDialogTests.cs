/*
 * Drives the read and write dialogs through DialogDriver. Each test presets properties, checks
 * that the controls show them, edits controls and clicks OK. It then checks the message boxes
 * raised, the dialog result and the properties read back. A rejected OK leaves a box and no OK
 * result, so the driver closes the dialog once the steps run out.
 */
using System.Windows.Forms;
using Xunit;

namespace WindowsApplication2.Tests
{
	public class PropertyDialogTests
	{
		[Fact]
		public void ReadDialogShowsPresetsAndReturnsEditedValuesOnOk()
		{
			var dlg = new PropertyReadDlg { ObjectID = 5, PropertyID = 11, Index = 2, Elements = 3, Datatype = "PT_INT" };
			string shown = null;
			var boxes = DialogDriver.Run(dlg, () =>
			{
				// This runs in the first step, once the dialog is showing, so the texts are what
				// the presets put into the controls.
				shown = dlg.ObjectId.Text + " " + dlg.PropertyId.Text + " " + dlg.textboxIndex.Text + " " + dlg.textboxElements.Text + " " + dlg.cboDatatype.Text;
				dlg.ObjectId.Text = "7";
				dlg.textboxElements.Text = "4";
				dlg.cboDatatype.SelectedItem = "PT_LONG";
				dlg.BtOK.PerformClick();
			});
			Assert.Equal("5 11 2 3 PT_INT", shown);
			Assert.Empty(boxes);
			Assert.Equal(DialogResult.OK, dlg.DialogResult);
			Assert.Equal(new object[] { 7, 11, 2, 4, "PT_LONG" }, new object[] { dlg.ObjectID, dlg.PropertyID, dlg.Index, dlg.Elements, dlg.Datatype });
		}

		[Fact]
		public void ReadDialogRejectsObjectIdOver255AndElementsOver2000()
		{
			var dlg = new PropertyReadDlg { ObjectID = 5, Elements = 3 };
			// The driver starts the second step only after the first box is closed and the dialog
			// is back on top, so each click raises its own box, in this order.
			var boxes = DialogDriver.Run(dlg,
				() => { dlg.ObjectId.Text = "300"; dlg.BtOK.PerformClick(); },
				() => { dlg.ObjectId.Text = "6"; dlg.textboxElements.Text = "2001"; dlg.BtOK.PerformClick(); });
			Assert.Equal(new[] { "Object ID must be in range of 0...255", "Element count must be in range of 1...2000" }, boxes);
			Assert.NotEqual(DialogResult.OK, dlg.DialogResult);
			// Elements keeps its preset 3, because no OK ever succeeded.
			Assert.Equal(3, dlg.Elements);
		}

		[Fact]
		public void WriteDialogShowsPresetsAndReturnsDataOnOk()
		{
			var dlg = new PropertyWriteDlg { ObjectID = 1, PropertyID = 2, Index = 0, Elements = 2, Datatype = "PT_CHAR", Data = "0x01 0x02" };
			string shown = null;
			var boxes = DialogDriver.Run(dlg, () =>
			{
				shown = dlg.ObjectId.Text + " " + dlg.PropertyId.Text + " " + dlg.textboxIndex.Text + " " + dlg.textboxElements.Text + " " + dlg.cboDatatype.Text + " " + dlg.textboxData.Text;
				dlg.textboxData.Text = "0xAB 0X0c";
				dlg.BtOK.PerformClick();
			});
			Assert.Equal("1 2 0 2 PT_CHAR 0x01 0x02", shown);
			Assert.Empty(boxes);
			Assert.Equal(DialogResult.OK, dlg.DialogResult);
			Assert.Equal("0xAB 0X0c", dlg.Data);
			Assert.Equal("PT_CHAR", dlg.Datatype);
		}

		[Fact]
		public void WriteDialogRejectsBadDataDigit()
		{
			var dlg = new PropertyWriteDlg { Elements = 1, Data = "0x01" };
			var boxes = DialogDriver.Run(dlg, () => { dlg.textboxData.Text = "0x1G"; dlg.BtOK.PerformClick(); });
			Assert.Equal(new[] { "Data must be in the format 0x00 0x01..." }, boxes);
			Assert.NotEqual(DialogResult.OK, dlg.DialogResult);
			// Data keeps its preset after the rejected click.
			Assert.Equal("0x01", dlg.Data);
		}
	}
}
