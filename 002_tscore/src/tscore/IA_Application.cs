/*
 * Declares an application contract that exposes only a read-only cod string.
 */
namespace tscore
{
    public interface IA_Application
    {
        string cod { get; }
    }
}
