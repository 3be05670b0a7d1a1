namespace __n0b908ba614f01a12a4faf90b
{
    /// <summary>
    /// Created by the engine's constructor (C2TRfZ); nothing in the engine reads it.
    /// </summary>
    public class mjAlQ
    {
    }
}
