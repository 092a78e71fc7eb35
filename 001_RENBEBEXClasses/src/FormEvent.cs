/*
 * Declares a callback type that takes the Form the event is about.
 */
using System.Windows.Forms;

namespace RENBEBEX.Classes
{
    public delegate void FormEvent(Form form);
}
