/*
 * Lets worker threads fill a DataGridView by sending row adds and clears to its UI thread with
 * Invoke. It also pairs two calls: one freezes redraw while columns stretch to fill the width, and
 * the other restores fixed widths.
 */
using System;
using System.Data.OleDb;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace App.Core
{
    public static class GridViewHelper
    {
        #region External methods

        /// <summary>
        /// A Win32 call that stops painting for one window at a time; passing IntPtr.Zero unlocks
        /// it.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "LockWindowUpdate")]
        public static extern bool LockWindowUpdate(IntPtr hWnd);

        #endregion

        #region Public methods

        public static void AddRow(DataGridView contentGridView, object[] itemArray)
        {
            DataGridViewRow row = new DataGridViewRow();
            // Cells are built against the grid's columns on the calling thread; only Rows.Add runs
            // through Invoke.
            row.CreateCells(contentGridView, itemArray);
            contentGridView.Invoke(new AddRowHandler(contentGridView.Rows.Add), new object[] { row });
        }

        public static void AddRow(DataGridView contentGridView, DataGridViewRow row)
        {
            contentGridView.Invoke(new AddRowHandler(contentGridView.Rows.Add), new object[] { row });
        }

        public static void ClearRows(DataGridView contentGridView)
        {
            contentGridView.Invoke(new ClearRowsHandler(contentGridView.Rows.Clear));
        }
        #endregion

        public delegate void ColumnWidthHandler(DataGridView contentGridView);
        public delegate void ClearRowsHandler();
        public delegate int AddRowHandler(DataGridViewRow row);

        public static void EnsureMinimumColumnWidth(DataGridView contentGridView)
        {
            DataGridViewColumn column = contentGridView.Columns[0];

            // Only the first column's width is checked. If it is under 100 pixels, every column is
            // set to 100.
            if (column.Width < 100)
            {
                foreach (DataGridViewColumn col in contentGridView.Columns)
                {
                    col.Width = 100;
                }
            }

        }

        public static void SizeColumnsToFill(DataGridView contentGridView)
        {
            // Pair this with ResetColumnSizing, which calls LockWindowUpdate with zero so the grid
            // can paint again.
            LockWindowUpdate(contentGridView.Handle);
            contentGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
        }

        public static void ResetColumnSizing(DataGridView contentGridView)
        {
            contentGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None;
            contentGridView.Invoke(new ColumnWidthHandler(EnsureMinimumColumnWidth), new object[] { contentGridView });
            LockWindowUpdate(IntPtr.Zero);
        }
    }
}
