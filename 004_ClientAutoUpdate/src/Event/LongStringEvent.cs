using System;

namespace ClientAutoUpdate.Event {

    /// <summary>
    /// This delegate defines the general event method signature for events that contain a single
    /// long parameter and a single string paramter.
    /// </summary>
    public delegate void LongStringEvent(long lIn, String strIn);
}
