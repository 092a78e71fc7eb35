namespace ClientAutoUpdate.Event {
    /// <summary>
    /// This delegate defines the general event method signature for events that contain no
    /// parameters.
    /// </summary>
    public delegate void NoParamEvent();
}
