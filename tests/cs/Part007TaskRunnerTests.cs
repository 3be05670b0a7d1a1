/*
 * Subscribes a handler to each TaskRunner event, calls each Raise method, and checks that its
 * arguments reach the subscriber in the event's argument object.
 */
using App.Core;
using Xunit;

public class Part007TaskRunnerTests
{
    [Fact]
    public void RaisersHandTheirDetailsToTheSubscribers()
    {
        TaskRunner runner = new TaskRunner();
        ImportEventArgs activity = null;
        FileSource status = null;
        bool? canCancel = null;
        bool? marquee = null;
        runner.TaskActivityLogged += delegate(object sender, ImportEventArgs e) { activity = e; };
        runner.TaskStatusChanged += delegate(object sender, FileSource e) { status = e; };
        runner.CancelPermissionChanged += delegate(object sender, bool e) { canCancel = e; };
        runner.MarqueeChanged += delegate(object sender, bool e) { marquee = e; };

        // The five arguments land in ImportEventArgs fields whose names don't match them:
        // FileName, SheetName, Label, RowCount and ErrorCount, in that order.
        runner.RaiseActivityLoggedWithFullDetails("Error", "Item failed", "GET /list", 404, 2);
        Assert.Equal("Error", activity.FileName);
        Assert.Equal("Item failed", activity.SheetName);
        Assert.Equal("GET /list", activity.Label);
        Assert.Equal(404, activity.RowCount);
        Assert.Equal(2, activity.ErrorCount);
        // The two-argument form fills SheetName and Label, the fields that take the second and
        // third arguments above.
        runner.RaiseActivityLogged("Info", "Started");
        Assert.Equal("Info", activity.SheetName);
        Assert.Equal("Started", activity.Label);
        // The status values travel in a FileSource, the first as Name and the second as Path.
        runner.RaiseTaskStatusChanged("10", "7");
        Assert.Equal("10", status.Name);
        Assert.Equal("7", status.Path);
        runner.RaiseCancelPermissionChanged(false);
        runner.RaiseMarqueeChanged(true);
        // The nullable locals stay null unless their handler ran, so reading Value also proves
        // each event was raised.
        Assert.False(canCancel.Value);
        Assert.True(marquee.Value);
    }
}
