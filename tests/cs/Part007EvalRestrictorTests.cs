/*
 * Tests the evaluation import limit. Each test points the data-folder environment variable at a
 * fresh temp folder, initializes EvalRestrictor and then sets the licence type. The checks cover
 * how the remaining-import count kept in the count file goes down, and what a damaged count file
 * means for each licence type.
 */
using System;
using System.IO;
using App.Core;
using Pelvera.SPListM;
using Xunit;

/// <summary>
/// The evaluation gate as the task runner sets it up after its licence check, in a data folder of
/// the test's own; the licence type is set by the test.
/// </summary>
public class Part007EvalRestrictorTests : IDisposable
{
    private readonly string dataFolder = Path.Combine(Path.GetTempPath(), "Part007-" + Guid.NewGuid().ToString("N"));

    public Part007EvalRestrictorTests()
    {
        // Set before Initialize, so the restrictor works in this test's folder.
        Environment.SetEnvironmentVariable("SPLISTM_DATA", dataFolder);
        Directory.CreateDirectory(dataFolder);
        Assert.True(EvalRestrictor.Initialize());
    }

    public void Dispose()
    {
        // The licence type is static and shared by all tests, so it is put back to Expired here
        // instead of keeping this test's value.
        ProductInfo.EvalType = EvalTypeEnum.Expired;
        Directory.Delete(dataFolder, true);
    }

    [Fact]
    public void EvaluationImportsCountDownToZero()
    {
        ProductInfo.EvalType = EvalTypeEnum.Eval;
        Assert.Equal(EvalRestrictor.MaxImportFiles, EvalRestrictor.GetRemainingImports());
        // Initialize and the first read leave one file in the data folder.
        Assert.Single(Directory.GetFiles(dataFolder));
        EvalRestrictor.ConsumeImport();
        Assert.Equal(EvalRestrictor.MaxImportFiles - 1, EvalRestrictor.GetRemainingImports());
        // Overwrites the stored count with a four-byte 1. The first import takes it to 0, and the
        // second import still reports 0 remaining, not -1.
        File.WriteAllBytes(EvalRestrictor.CountFilePath, BitConverter.GetBytes(1));
        EvalRestrictor.ConsumeImport();
        EvalRestrictor.ConsumeImport();
        Assert.Equal(0, EvalRestrictor.GetRemainingImports());
        Assert.False(EvalRestrictor.CanImport);
    }

    [Fact]
    public void ABrokenCountFileLeavesNoImportsAndOtherLicencesAreNotCounted()
    {
        // Two bytes are too few for the stored integer. A Full licence ignores the count and can
        // still import, while Eval treats the unreadable count as no imports left.
        File.WriteAllBytes(EvalRestrictor.CountFilePath, new byte[] { 1, 2 });
        ProductInfo.EvalType = EvalTypeEnum.Full;
        Assert.True(EvalRestrictor.CanImport);
        ProductInfo.EvalType = EvalTypeEnum.Eval;
        Assert.False(EvalRestrictor.CanImport);
    }
}
