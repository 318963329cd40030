/*
 * A sheet's title block; prompted text is read and written through a definition text box.
 */
namespace Inventor
{
    public interface TitleBlock
    {
        string Name { get; }
        TitleBlockDefinition Definition { get; }
        string GetResultText(TextBox DefinitionTextBox);
        void SetPromptResultText(TextBox DefinitionTextBox, string Text);
    }
}
