/*
 * Checks that ProgramInstaller.Install copies the target and appdata context parameters into the
 * state table it is given, under the keys ProgramFiles and ProgramData.
 */
using System.Collections;
using System.Configuration.Install;
using App.Core;
using Xunit;

public class InstallerTests
{
    [Fact]
    public void InstallSavesTargetAndDataFolders()
    {
        var installer = new ProgramInstaller();
        // The context has to be set before Install, because Install reads the paths from its
        // parameters.
        installer.Context = new InstallContext();
        installer.Context.Parameters["target"] = "/opt/SPListM";
        installer.Context.Parameters["appdata"] = "/var/SPListM";
        var state = new Hashtable();
        installer.Install(state);
        Assert.Equal("/opt/SPListM", state["ProgramFiles"]);
        Assert.Equal("/var/SPListM", state["ProgramData"]);
    }
}
