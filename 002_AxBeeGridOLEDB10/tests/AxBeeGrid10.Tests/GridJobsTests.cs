/*
 * Tests two grid jobs on the AxSGGrid wrapper hosted on a WinForms form: copying the whole grid,
 * captions first, as tab-separated text, and editing one cell through the inner DataGridView so
 * that AfterEdit fires. NewGrid builds each grid inside BeginInit/EndInit on its form, and ViewOf
 * finds the DataGridView the wrapper hosts so the test can edit it directly.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace AxBeeGrid10.Tests
{
    /// <summary>The grid jobs of the information window and the data editor, through the wrapper.</summary>
    public class GridJobsTests
    {
        /// <summary>
        /// Size and parent are set between BeginInit and EndInit, so the control is already sited
        /// on the form when its initialization completes.
        /// </summary>
        private static AxSGGrid NewGrid(Form form)
        {
            var grid = new AxSGGrid();
            ((ISupportInitialize)grid).BeginInit();
            grid.Size = new Size(400, 200);
            form.Controls.Add(grid);
            ((ISupportInitialize)grid).EndInit();
            return grid;
        }

        /// <summary>
        /// Depth-first search through the child controls; it returns the first DataGridView found,
        /// or null when the tree holds none.
        /// </summary>
        private static DataGridView ViewOf(Control control)
        {
            if (control is DataGridView view) return view;
            foreach (Control child in control.Controls)
            {
                DataGridView found = ViewOf(child);
                if (found != null) return found;
            }
            return null;
        }

        [Fact]
        public void InformationWindowCopiesCaptionsAndValuesAsTabSeparatedText()
        {
            using (var form = new Form())
            {
                AxSGGrid grid = NewGrid(form);
                grid.DataColCount = 2;
                grid.DataRowCount = 2;
                grid.Columns[1].Caption = "Easting";
                grid.Columns[2].Caption = "Result";
                grid.Array[0, 0] = "10.5";
                grid.Array[0, 1] = 3;
                grid.Array[1, 0] = "11";
                grid.Array[1, 1] = "*****";

                // As CopyTotalGridToClipboard asks for it.
                BeeGrid10.SGRange range = grid.CreateRange(0, 0, 0, grid.DataColCount, grid.DataRowCount);
                string text = range.GetData(BeeGrid10.sgDataFormat.sgFormatCharSeparatedValue, 0, "\t", "\r");

                // The expected text is the caption row, then one line per data row, with cells
                // joined by a tab and rows by "\r" and no separator after the last row; the
                // integer 3 comes out as "3".
                Assert.Equal("Easting\tResult\r10.5\t3\r11\t*****", text);
                Assert.Equal("*****", grid.CellAt(2, 1).Text);
            }
        }

        [Fact]
        public void DataEditorEditRaisesAfterEditWithTheEditedCellCurrent()
        {
            using (var form = new Form())
            {
                AxSGGrid grid = NewGrid(form);
                // The form is shown before editing so the wrapped view exists on screen when
                // BeginEdit asks it for an editing control.
                form.Show();
                grid.DataColCount = 2;
                grid.DataRowCount = 3;
                string seen = null;
                // The handler reads Row, Col and the stored value at the moment AfterEdit fires;
                // with Row 2 and Col 1 it reads Array[1, 1], so "2,1=7.25" appears only if the
                // edit is stored before the event is raised.
                grid.AfterEdit += (sender, e) => seen = grid.Row + "," + grid.Col + "=" + grid.Array[grid.Row - 1, grid.Col];

                grid.Row = 2;
                grid.Col = 1;
                DataGridView view = ViewOf(grid);
                view.BeginEdit(true);
                view.EditingControl.Text = "7.25";
                view.EndEdit();

                Assert.Equal("2,1=7.25", seen);
            }
        }
    }
}
