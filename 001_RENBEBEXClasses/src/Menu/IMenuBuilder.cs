/*
 * Interfaces for building a form's menu from its FormRunner. The custom variant is also given the
 * main menu and the options item.
 */
using System.Windows.Forms;

namespace RENBEBEX.Classes.Menu
{
    public interface IMenuBuilder
    {
        void CreateMenu(FormRunner formRunner);
    }

    public interface IMenuCustom : IMenu
    {
        void CreateMenu(FormRunner formRunner, MainMenu menuMain, MenuItem menuOptions);
    }
}
