/*
 * A text box giving both its plain and its formatted text.
 */
namespace Inventor
{
    public interface TextBox
    {
        string Text { get; }
        string FormattedText { get; }
    }
}
