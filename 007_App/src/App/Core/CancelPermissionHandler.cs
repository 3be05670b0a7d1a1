/*
 * Callback that carries the sender and whether cancelling is currently allowed.
 */
namespace App.Core
{
    public delegate void CancelPermissionHandler(object sender, bool canAllowCancel);
}
