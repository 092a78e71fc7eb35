/*
 * Lets a menu be told that the assignment has changed.
 */
namespace RENBEBEX.Classes.Menu
{
    public interface IMenuUsesAssignment
    {
        void AssignmentChanged();
    }
}
