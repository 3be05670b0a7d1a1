/*
 * Checks how OleDbHelper builds OLE DB connection strings from a file path. Workbooks get a
 * provider and Excel version chosen by extension. A CSV file gets a connection to its folder, with
 * the sheet argument rewritten to the file name. CharacterSet is added only for the file written
 * as Unicode.
 */
using System;
using System.IO;
using System.Text;
using App.Core;
using Xunit;

public class Part007OleDbHelperTests
{
    [Fact]
    public void WorkbooksGetTheirProviderAndSheetSuffix()
    {
        string sheet = "Items";
        // The sheet is passed by ref and comes back with a trailing dollar sign, the form Excel
        // sheet names take in OLE DB queries.
        string connection = OleDbHelper.BuildConnectionString(@"C:\data\book.xlsx", ref sheet);
        Assert.Contains("Provider=Microsoft.ACE.OLEDB.12.0", connection);
        Assert.Contains("Excel 12.0", connection);
        Assert.Equal("Items$", sheet);
        // Passing the already-suffixed name again leaves it as Items$, so the suffix is not
        // doubled.
        connection = OleDbHelper.BuildConnectionString(@"C:\data\book.xls", ref sheet);
        Assert.Contains("Provider=Microsoft.Jet.OLEDB.4.0", connection);
        Assert.Contains("Excel 8.0", connection);
        Assert.Equal("Items$", sheet);
    }

    [Fact]
    public void ACsvFileIsReadFromItsFolderWithItsEncoding()
    {
        string folder = Path.Combine(Path.GetTempPath(), "Part007-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(folder);
        // Encoding.Unicode writes UTF-16 with a byte-order mark, while the default used for
        // plain.csv is UTF-8 without one. That difference is all that separates the two files.
        File.WriteAllText(Path.Combine(folder, "items.csv"), "Name\r\nA\r\n", Encoding.Unicode);
        File.WriteAllText(Path.Combine(folder, "plain.csv"), "Name\r\nA\r\n");
        string sheet = "untitled";
        string connection = OleDbHelper.BuildConnectionString(folder + "\\items.csv", ref sheet);
        // The Data Source is the containing folder, not the file, because the Jet text driver
        // treats each file in a folder as a table.
        Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=\"" + folder + "\";Extended Properties=\"Text;HDR=Yes;FMT=Delimited;CharacterSet=Unicode;\"", connection);
        Assert.Equal("items.csv", sheet);
        connection = OleDbHelper.BuildConnectionString(folder + "\\plain.csv", ref sheet);
        Assert.DoesNotContain("CharacterSet", connection);
        Assert.Equal("plain.csv", sheet);
        Directory.Delete(folder, true);
    }
}
