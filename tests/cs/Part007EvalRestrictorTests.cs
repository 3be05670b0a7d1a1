using System;
using System.IO;
using App.Core;
using Pelvera.SPListM;
using Xunit;

public class Part007EvalRestrictorTests
{
    [Fact]
    public void EvaluationImportsCountDownToZero()
    {
        string countFile = Path.Combine(Path.GetTempPath(), "Part007-" + Guid.NewGuid().ToString("N"));
        ProductInfo.EvalType = EvalTypeEnum.Eval;
        EvalRestrictor.CountFilePath = countFile;
        try
        {
            Assert.True(EvalRestrictor.TryCreateSemaphore());
            Assert.Equal(EvalRestrictor.MaxImportFiles, EvalRestrictor.GetRemainingImports());
            EvalRestrictor.ConsumeImport();
            Assert.Equal(EvalRestrictor.MaxImportFiles - 1, EvalRestrictor.GetRemainingImports());
            File.WriteAllBytes(countFile, BitConverter.GetBytes(1));
            EvalRestrictor.ConsumeImport();
            EvalRestrictor.ConsumeImport();
            Assert.Equal(0, EvalRestrictor.GetRemainingImports());
            Assert.False(EvalRestrictor.CanImport);
        }
        finally
        {
            ProductInfo.EvalType = EvalTypeEnum.Expired;
            File.Delete(countFile);
        }
    }

    [Fact]
    public void ABrokenCountFileLeavesNoImportsAndOtherLicencesAreNotCounted()
    {
        string countFile = Path.Combine(Path.GetTempPath(), "Part007-" + Guid.NewGuid().ToString("N"));
        File.WriteAllBytes(countFile, new byte[] { 1, 2 });
        EvalRestrictor.CountFilePath = countFile;
        try
        {
            ProductInfo.EvalType = EvalTypeEnum.Full;
            Assert.True(EvalRestrictor.CanImport);
            ProductInfo.EvalType = EvalTypeEnum.Eval;
            Assert.True(EvalRestrictor.TryCreateSemaphore());
            Assert.False(EvalRestrictor.CanImport);
        }
        finally
        {
            ProductInfo.EvalType = EvalTypeEnum.Expired;
            File.Delete(countFile);
        }
    }
}
