/*
 * Declares a builder that creates a form's toolbar from its FormRunner.
 */
using RENBEBEX.Classes.Controls;
using RENBEBEX.Classes.Event;

namespace RENBEBEX.Classes.Toolbar
{
    public interface IToolbarBuilder
    {
        void CreateToolbar(FormRunner formRunner);
    }
}
