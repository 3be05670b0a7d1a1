/*
 * Shows the activity log viewer dialog, driven by a record navigator and a viewer.
 */
using System.Windows.Forms;
using ActivityViews;

namespace App.Core
{
    public interface IActivityLogDialogLoader
    {
        void LoadActivityLogViewerDialog(IActivityLogNavigator controller, ITaskActivityViewer viewer);
    }
}
