/*
 * Declares a callback type that takes one long value.
 */
namespace RENBEBEX.Classes.Event
{
    public delegate void LongEvent(long lIn);
}
