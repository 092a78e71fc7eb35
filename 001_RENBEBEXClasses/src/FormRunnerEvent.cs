/*
 * Callback types that take a FormRunner. The walker callback also says whether that form is not
 * open, open but not current, or current.
 */
namespace RENBEBEX.Classes
{
    public delegate void FormRunnerEvent(FormRunner formRunner);

    public delegate void FormWalkerEvent(FormRunner formRunner, FormWalkerStatuses FormWalkerStatus);

    public enum FormWalkerStatuses
    {
        NotOpen,
        NotCurrent,
        Current
    }
}
