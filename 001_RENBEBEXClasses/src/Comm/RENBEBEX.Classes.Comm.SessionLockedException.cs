/*
 * Declares three exception types, each deriving from ApplicationException with only a
 * parameterless constructor, so none carries a message or data of its own.
 */
using System;

namespace RENBEBEX.Classes.Comm
{
    public class SessionLockedException:ApplicationException
    {
        public SessionLockedException()
            : base() { }
    }
    public class SessionInvalidException : ApplicationException
    {
        public SessionInvalidException() : base() { }
    }
    public class ErrorHandledException : ApplicationException
    {
        public ErrorHandledException() : base() { }
    }
}
