/*
 * A List that raises AddEvent after Add and RemoveEvent after Remove, but only when those calls go
 * through its own new methods.
 */
using System;
using System.Collections.Generic;

namespace tscore
{
    public class EventList<T> : List<T>
    {
        public event EventListHandler<T> AddEvent;
        public event EventListHandler<T> RemoveEvent;

        /// <summary>
        /// This hides List.Add rather than overriding it, so calls made through a List&lt;T&gt; or
        /// IList&lt;T&gt; reference skip the event.
        /// </summary>
        public new void Add(T item)
        {
            base.Add(item);

            AddEvent?.Invoke(new EventListEventArgs<T>(item));
        }

        /// <summary>
        /// The event fires even when the item was not in the list.
        /// </summary>
        public new void Remove(T item)
        {
            base.Remove(item);

            RemoveEvent?.Invoke(new EventListEventArgs<T>(item));
        }
    }

    public class EventListEventArgs<T> : EventArgs
    {
        public T AddedElement;

        public EventListEventArgs(T item)
        {
            AddedElement = item;
        }
    }

}
