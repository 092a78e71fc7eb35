namespace RENBEBEX.Classes.Menu
{
    /// <summary>
    /// Marks a form that gets a menu from FormRunner.MenuBuilder; the others say which items.
    /// </summary>
    public interface IMenu
    {
    }

    /// <summary>
    /// A single Exit item.
    /// </summary>
    public interface IMenuExitOnly : IMenu
    {
    }

    /// <summary>
    /// An Exit submenu.
    /// </summary>
    public interface IMenuExit : IMenu
    {
    }

    /// <summary>
    /// Lock Session in the Exit submenu and the assignment item.
    /// </summary>
    public interface IMenuSession : IMenuExit
    {
    }

    public interface IMenuStandard : IMenuSession
    {
    }

    public interface IMenuResident : IMenu
    {
    }

    public interface IMenuPrinter : IMenu
    {
    }
}
