namespace RENBEBEX.Classes.Toolbar
{
    /// <summary>
    /// Marks a form that gets a toolbar from FormRunner.ToolBarBuilder; the others say which buttons.
    /// </summary>
    public interface IToolbar
    {
    }

    public interface IToolbarHome : IToolbar
    {
    }

    public interface IToolbarChangeResident : IToolbar
    {
    }
}
