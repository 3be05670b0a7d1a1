/*
 * Checks GridViewHelper's row helpers on a shown grid, adding rows from values and from a prepared
 * DataGridViewRow and then clearing them. It also checks the rule that decides when column widths
 * are raised.
 */
using System.Windows.Forms;
using App.Core;
using Xunit;

public class Part007GridViewHelperTests
{
    [Fact]
    public void RowsAreAddedAndClearedThroughTheGridsThread()
    {
        using (Form form = new Form())
        {
            DataGridView grid = new DataGridView();
            // Without this, the grid keeps a new-row placeholder and every row count here would be
            // one higher.
            grid.AllowUserToAddRows = false;
            grid.Columns.Add("Level", "Level");
            grid.Columns.Add("Remarks", "Remarks");
            form.Controls.Add(grid);
            // Showing the form creates the grid's window handle before the helpers are called.
            form.Show();
            GridViewHelper.AddRow(grid, new object[] { "Error", "Not found" });
            DataGridViewRow row = new DataGridViewRow();
            row.CreateCells(grid, "Warning", "Skipped");
            // A prepared row is added as it is, so its cells must be created against this grid's
            // columns first.
            GridViewHelper.AddRow(grid, row);
            Assert.Equal(2, grid.Rows.Count);
            Assert.Equal("Skipped", grid.Rows[1].Cells[1].Value);
            GridViewHelper.ClearRows(grid);
            Assert.Equal(0, grid.Rows.Count);
        }
    }

    [Fact]
    public void ColumnsAreWidenedOnlyWhenTheFirstIsNarrow()
    {
        DataGridView grid = new DataGridView();
        grid.Columns.Add("Level", "Level");
        grid.Columns.Add("Remarks", "Remarks");
        // With the first column at 150, the narrow second column stays at 40. Once the first
        // column drops to 50, both columns are set to 100, so the first column's width alone
        // decides whether any widening happens.
        grid.Columns[0].Width = 150;
        grid.Columns[1].Width = 40;
        GridViewHelper.EnsureMinimumColumnWidth(grid);
        Assert.Equal(40, grid.Columns[1].Width);
        grid.Columns[0].Width = 50;
        GridViewHelper.EnsureMinimumColumnWidth(grid);
        Assert.Equal(100, grid.Columns[0].Width);
        Assert.Equal(100, grid.Columns[1].Width);
    }
}
