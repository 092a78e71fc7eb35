namespace ClientAutoUpdate.Event
{
    /// <summary>
    /// This delegate defines the general event method signature for events that contain a single
    /// long parameter.
    /// </summary>
    public delegate void LongEvent(long lIn);
}
