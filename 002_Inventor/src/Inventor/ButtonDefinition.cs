/*
 * A control definition that adds execute and help events for a command button.
 */
namespace Inventor
{
    public interface ButtonDefinition : ControlDefinition
    {
        event ButtonDefinitionSink_OnExecuteEventHandler OnExecute;
        event ButtonDefinitionSink_OnHelpEventHandler OnHelp;
    }
}
