/*
 * Session-wide types: a switch to suppress lost focus, session states and user types.
 */
namespace RENBEBEX.Classes
{
    public interface ILostFocusSuppressor
    {
        void SetSuppressLostFocus(bool bSuppressLostFocus);
    }

    /// <summary>
    /// Valid is 0, so an unset SessionStates reads as Valid, not None.
    /// </summary>
    public enum SessionStates
    {
        Valid,
        TimedOut,
        LoggedOut,
        None,
        Terminated
    }

    public enum UserTypes
    {
        Standard = 0,
        Physician = 10,
        PrintManager = 50
    }
}
