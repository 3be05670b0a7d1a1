/*
 * Checks XmlFileSerializer's Save and Load on temp files. It covers saving a shorter object over a
 * longer file, and Load giving null for a missing file or a file with another root element.
 */
using System;
using System.IO;
using App.Core;
using Xunit;

public class Part007XmlFileSerializerTests
{
    public class Sample
    {
        public string Name;
    }

    [Fact]
    public void SavingOverALongerFileLoadsTheNewObject()
    {
        string file = Path.Combine(Path.GetTempPath(), "Part007-" + Guid.NewGuid().ToString("N") + ".xml");
        try
        {
            XmlFileSerializer<Sample>.Save(new Sample { Name = new string('x', 500) }, file);
            // The second save is shorter, so bytes of the first file left past its end would spoil
            // the XML. Loading the short name shows the old content is gone.
            XmlFileSerializer<Sample>.Save(new Sample { Name = "short" }, file);
            Assert.Equal("short", XmlFileSerializer<Sample>.Load(file).Name);
        }
        finally
        {
            File.Delete(file);
        }
    }

    [Fact]
    public void AMissingOrForeignFileLoadsNothing()
    {
        string file = Path.Combine(Path.GetTempPath(), "Part007-" + Guid.NewGuid().ToString("N") + ".xml");
        Assert.Null(XmlFileSerializer<Sample>.Load(file));
        // A root element other than Sample makes Load return null rather than throw.
        File.WriteAllText(file, "<Other />");
        try
        {
            Assert.Null(XmlFileSerializer<Sample>.Load(file));
        }
        finally
        {
            File.Delete(file);
        }
    }
}
