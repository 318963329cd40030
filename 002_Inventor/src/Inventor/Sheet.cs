/*
 * A drawing sheet with its name and its title block.
 */
namespace Inventor
{
    public interface Sheet
    {
        string Name { get; }
        TitleBlock TitleBlock { get; }
    }
}
