/*
 * Turns .NET event subscriptions on the Air control into COM connection-point advises. Air joins
 * the _DAir properties with the events of _DAirEvents_Event, and the runtime sends each add or
 * remove on those events to a _DAirEvents_EventProvider built over the control. Each added handler
 * gets its own _DAirEvents_SinkHelper, advised on the control's _DAirEvents connection point and
 * kept in a list. Each removal unadvises one sink, and the connection point is released once the
 * list is empty. Advise, Unadvise and Dispose all lock the provider, so the connection point and
 * the list change together.
 */
#pragma warning disable CS1591

namespace AIRLib
{
    /// <summary>
    /// Coclass interface of the Air control: _DAir with the events of _DAirEvents. It takes the
    /// Guid of _DAir, and CoClass names the class that "new Air()" creates.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("902703A1-6587-11CF-BC8B-207402C10627")]
    [System.Runtime.InteropServices.CoClassAttribute(typeof(AirClass))]
    public interface Air : _DAir, _DAirEvents_Event
    {
    }
    
    /// <summary>
    /// .NET events of _DAirEvents; the runtime subscribes them through _DAirEvents_EventProvider.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterfaceAttribute(typeof(_DAirEvents), typeof(_DAirEvents_EventProvider))]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public interface _DAirEvents_Event
    {
        /// <summary>
        /// Each of these ten events has a matching add/remove pair in _DAirEvents_EventProvider
        /// that sets or matches the delegate field of the same name on a sink.
        /// </summary>
        event _DAirEvents_ChangeEventHandler Change;
        
        event _DAirEvents_TurnEventHandler Turn;
        
        event _DAirEvents_ClickEventHandler Click;
        
        event _DAirEvents_DblClickEventHandler DblClick;
        
        event _DAirEvents_KeyDownEventHandler KeyDown;
        
        event _DAirEvents_KeyPressEventHandler KeyPress;
        
        event _DAirEvents_KeyUpEventHandler KeyUp;
        
        event _DAirEvents_MouseDownEventHandler MouseDown;
        
        event _DAirEvents_MouseMoveEventHandler MouseMove;
        
        event _DAirEvents_MouseUpEventHandler MouseUp;
    }
    
    /// <summary>
    /// Connects each handler added to a _DAirEvents_Event to the control's _DAirEvents connection
    /// point through its own _DAirEvents_SinkHelper, and disconnects it when the handler is removed.
    /// </summary>
    internal sealed class _DAirEvents_EventProvider : _DAirEvents_Event, System.IDisposable
    {
        /// <summary>
        /// Set once by the constructor and used only to look up the connection point the first time
        /// a handler is added.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Null until the first handler is added, and null again after the last one is removed or
        /// after Dispose; every other member checks it or the list before use.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// One sink per added handler, in the order they were added; it is created together with
        /// m_ConnectionPoint and cleared together with it.
        /// </summary>
        private System.Collections.Generic.List<_DAirEvents_SinkHelper> m_aEventSinkHelpers;

        /// <summary>
        /// The cast throws InvalidCastException if pointContainer does not implement
        /// IConnectionPointContainer, so a bad argument fails here and not at the first
        /// subscription.
        /// </summary>
        public _DAirEvents_EventProvider(object pointContainer)
        {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)pointContainer;
        }

        /// <summary>
        /// Finds the connection point lazily on the first add, then advises a new sink on it and
        /// returns that sink so the caller can store its delegate in it.
        /// </summary>
        private _DAirEvents_SinkHelper Advise()
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    System.Guid iid = typeof(_DAirEvents).GUID;
                    m_ConnectionPointContainer.FindConnectionPoint(ref iid, out m_ConnectionPoint);
                    m_aEventSinkHelpers = new System.Collections.Generic.List<_DAirEvents_SinkHelper>();
                }
                _DAirEvents_SinkHelper sink = new _DAirEvents_SinkHelper();
                // If Advise throws, the sink is never added to the list, so a later removal cannot
                // find it and will not unadvise a cookie that was never issued.
                m_ConnectionPoint.Advise(sink, out sink.m_dwCookie);
                m_aEventSinkHelpers.Add(sink);
                return sink;
            }
        }

        /// <summary>
        /// Removes only the first sink that matches; if the same handler was added twice, it takes
        /// two removals to disconnect both sinks.
        /// </summary>
        private void Unadvise(System.Predicate<_DAirEvents_SinkHelper> match)
        {
            lock (this)
            {
                // The null-conditional covers removal before any add or after Dispose: Find is
                // skipped, sink stays null and the method returns without touching COM.
                _DAirEvents_SinkHelper sink = m_aEventSinkHelpers?.Find(match);
                if (sink == null)
                {
                    return;
                }
                m_aEventSinkHelpers.Remove(sink);
                m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                // Once the last sink is gone, the connection point is released and nulled, so the
                // next add runs FindConnectionPoint again and builds a new list.
                if (m_aEventSinkHelpers.Count == 0)
                {
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    m_aEventSinkHelpers = null;
                }
            }
        }

        public event _DAirEvents_ChangeEventHandler Change
        {
            // Each add creates a fresh sink holding only this one delegate; the other delegate
            // fields of that sink stay null.
            add { Advise().m_ChangeDelegate = value; }
            remove { Unadvise(s => s.m_ChangeDelegate == value); }
        }

        public event _DAirEvents_TurnEventHandler Turn
        {
            add { Advise().m_TurnDelegate = value; }
            remove { Unadvise(s => s.m_TurnDelegate == value); }
        }

        public event _DAirEvents_ClickEventHandler Click
        {
            add { Advise().m_ClickDelegate = value; }
            remove { Unadvise(s => s.m_ClickDelegate == value); }
        }

        public event _DAirEvents_DblClickEventHandler DblClick
        {
            add { Advise().m_DblClickDelegate = value; }
            remove { Unadvise(s => s.m_DblClickDelegate == value); }
        }

        public event _DAirEvents_KeyDownEventHandler KeyDown
        {
            add { Advise().m_KeyDownDelegate = value; }
            remove { Unadvise(s => s.m_KeyDownDelegate == value); }
        }

        public event _DAirEvents_KeyPressEventHandler KeyPress
        {
            add { Advise().m_KeyPressDelegate = value; }
            remove { Unadvise(s => s.m_KeyPressDelegate == value); }
        }

        public event _DAirEvents_KeyUpEventHandler KeyUp
        {
            add { Advise().m_KeyUpDelegate = value; }
            remove { Unadvise(s => s.m_KeyUpDelegate == value); }
        }

        public event _DAirEvents_MouseDownEventHandler MouseDown
        {
            add { Advise().m_MouseDownDelegate = value; }
            remove { Unadvise(s => s.m_MouseDownDelegate == value); }
        }

        public event _DAirEvents_MouseMoveEventHandler MouseMove
        {
            add { Advise().m_MouseMoveDelegate = value; }
            remove { Unadvise(s => s.m_MouseMoveDelegate == value); }
        }

        public event _DAirEvents_MouseUpEventHandler MouseUp
        {
            add { Advise().m_MouseUpDelegate = value; }
            remove { Unadvise(s => s.m_MouseUpDelegate == value); }
        }

        /// <summary>
        /// Unadvises every sink still listed, then releases the connection point; a second call, or
        /// a call when no handler was ever added, returns at the null check.
        /// </summary>
        public void Dispose()
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    return;
                }
                foreach (_DAirEvents_SinkHelper sink in m_aEventSinkHelpers)
                {
                    m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                }
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
