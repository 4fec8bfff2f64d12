/*
 * Declares a generic callback that takes an EventListEventArgs of T.
 */
namespace tscore
{
    public delegate void EventListHandler<T>(EventListEventArgs<T> e);


}
