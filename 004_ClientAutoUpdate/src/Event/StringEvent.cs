using System;

namespace ClientAutoUpdate.Event {

    /// <summary>
    /// This delegate defines the general event method signature for events that contain a single
    /// string parameter.
    /// </summary>
    public delegate void StringEvent(String strIn);
}
