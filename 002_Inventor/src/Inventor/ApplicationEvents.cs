/*
 * Exposes the document-open and quit events, which the add-in's Activate subscribes to.
 */
namespace Inventor
{
    public interface ApplicationEvents
    {
        event ApplicationEventsSink_OnOpenDocumentEventHandler OnOpenDocument;
        event ApplicationEventsSink_OnQuitEventHandler OnQuit;
    }
}
