/*
 * Callback that carries the sender and whether a marquee mode is on.
 */
namespace App.Core
{
    public delegate void MarqueeChangedHandler(object sender, bool marquee);
}
