/*
 * Callback types that take a long and a string, no arguments, or one string.
 */
namespace RENBEBEX.Classes.Event
{
    public delegate void LongStringEvent(long lIn, string strIn);

    public delegate void NoParamEvent();

    public delegate void StringEvent(string strIn);
}
