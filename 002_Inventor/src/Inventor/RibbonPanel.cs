/*
 * A ribbon panel's shown name and the command controls it holds.
 */
namespace Inventor
{
    public interface RibbonPanel
    {
        string DisplayName { get; }
        CommandControls CommandControls { get; }
    }
}
