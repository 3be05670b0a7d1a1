/*
 * Adds forward and backward stepping, a mark-as-read call and an unread count to a task activity
 * record's members.
 */
namespace App.Core
{
    /// <summary>
    /// Holds navigation members
    /// </summary>
    public interface IActivityLogNavigator : ITaskActivityRecord, ITaskIdentity
    {
        #region Methods
        bool CanMoveNext();
        bool CanMovePrevious();
        bool DoNext();
        bool DoPrevious();
        void SetFlagAsRead();
        #endregion

        #region Properties
        int UnreadItemCount { get; }
        #endregion

    }
}
