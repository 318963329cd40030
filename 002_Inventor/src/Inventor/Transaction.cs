/*
 * A named transaction, closed by End or cancelled by Abort.
 */
namespace Inventor
{
    public interface Transaction
    {
        string DisplayName { get; }
        void End();
        void Abort();
    }
}
