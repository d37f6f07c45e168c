/*
 * Connects .NET event handlers to a COM object's outgoing event interface through the
 * connection-point protocol. The constructor keeps the container. The first add_ accessor runs
 * Init, which asks the container for the connection point and starts the helper list. Each add_
 * accessor creates a fresh sink helper, advises it on the connection point, stores the returned
 * cookie and the handler in that event's field, and appends it to the list. Each remove_ accessor
 * finds the first helper holding an equal delegate, unadvises it by cookie, and when it was the
 * last helper releases the connection point and nulls both fields so the next add starts over. The
 * accessors change this shared state only while holding the lock on the provider instance, and
 * Dispose calls Finalize and then suppresses finalization.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;

namespace SIPActiveXLib
{
    //源接口_ISIPClientCtlEvents的本机连接点实现
    sealed partial class _ISIPClientCtlEvents_EventProvider : _ISIPClientCtlEvents_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor and never cleared by the remove_ accessors, so after a full
        /// teardown Init can query the same container again.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink helper per successful add, in the order they were added. It is null
        /// before the first add and again after the last helper is removed, and every remove_
        /// accessor tests for that null before searching.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null until the first add runs Init, and set back to null when a removal empties the
        /// helper list; every add_ accessor tests it to decide whether Init must run first.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint = null;

        /// <summary>
        /// Looks up the connection point for the source interface and starts a new empty helper
        /// list. It is called only from add_ accessors under the lock while m_ConnectionPoint is
        /// null, which holds only at first use or after a teardown has already nulled the old list.
        /// </summary>
        private void Init()
        {
            IConnectionPoint pConnectionPoint = null;
            // These 16 bytes form the interface identifier handed to FindConnectionPoint; Guid's
            // byte-array constructor requires exactly 16 elements, and changing any byte makes the
            // container look up a different interface.
            Guid guid = new Guid(new byte[]{0x85, 0x93, 0x5b, 0xb5, 0x97, 0x2a, 0x61, 0x47, 0xbd, 0xa1, 0x18, 0xea, 0x07, 0x09, 0xac, 0xa4});
            // The connection point comes back through an out parameter.
            m_ConnectionPointContainer.FindConnectionPoint(ref guid, out pConnectionPoint);
            // Assigned only after the lookup returns, so if FindConnectionPoint throws,
            // m_ConnectionPoint stays null, no list is created, and the next add attempts Init
            // again.
            m_ConnectionPoint = pConnectionPoint;
            // Created here rather than in the constructor, so remove_ calls made before any add
            // see a null list and return without doing anything.
            m_aEventSinkHelpers = new ArrayList();
        }

        // event: OnStunSuccess
        public void add_OnStunSuccess(_ISIPClientCtlEvents_OnStunSuccessEventHandler handler)
        {
            // The lock on this instance serializes every add and remove, so the lazy Init, the
            // Advise call and the list update happen as one step as seen by other accessors on the
            // same provider.
            lock(this)
            {
                // Lazy setup: the first add after construction, or the first add after the last
                // handler was removed, connects through Init before advising.
                if (m_ConnectionPoint == null)
                    Init();
                // Each call gets its own helper, so adding the same handler twice produces two
                // helpers, each advised separately with its own cookie.
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                // Advise registers the helper as an event sink on the COM object and returns the
                // cookie that Unadvise needs; if Advise throws, the helper never reaches the list.
                m_ConnectionPoint.Advise(helper, out nCookie);
                // The cookie is kept on the helper because a remove_ accessor receives only the
                // handler and must recover the cookie from the helper that holds it.
                helper.m_dwCookie = nCookie;
                // Only this event's delegate field is assigned, which is why the remove_ accessors
                // skip helpers whose field for their own event is null.
                helper.m_OnStunSuccessDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Drops one subscription: it walks the list from the front, stops at the first helper
        /// whose OnStunSuccess delegate equals the handler, and changes nothing when no helper
        /// matches or nothing was ever added.
        /// </summary>
        public void remove_OnStunSuccess(_ISIPClientCtlEvents_OnStunSuccessEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    // The count is read before any removal; since the loop breaks right after
                    // RemoveAt, this stale bound is never used to index past the shortened list.
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // Delegate equality compares target and method, so a new delegate built
                        // from the same instance method matches the one passed to add.
                        if (helper.m_OnStunSuccessDelegate != null && helper.m_OnStunSuccessDelegate.Equals(handler))
                        {
                            // The helper leaves the list before Unadvise runs, so if Unadvise
                            // throws, the helper is already gone from the list and the teardown
                            // below is skipped.
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // nCount is the size before removal, so 1 means the list is now empty.
                            // Example: with helpers for OnStunSuccess and OnHold, removing the
                            // first sees nCount 2 and keeps the connection point; removing the
                            // second sees nCount 1 and tears down.
                            if (nCount <= 1)
                            {
                                // Marshal.ReleaseComObject throws ArgumentException for an object
                                // that is not a COM wrapper, hence the IsComObject check before
                                // releasing.
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                // Nulling both fields returns the provider to its never-subscribed
                                // state, so the next add runs Init and does a fresh
                                // FindConnectionPoint.
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            // Stops after one match, so a handler added twice needs two remove
                            // calls before both of its subscriptions are gone.
                            break;
                        }
                    }
                }
            }
        }

        // event: OnStunFailure
        public void add_OnStunFailure(_ISIPClientCtlEvents_OnStunFailureEventHandler handler)
        {
            // A null handler is not rejected here: it is advised and kept in the list, but no
            // remove_ call ever matches it, because removal skips helpers whose field for the
            // event is null.
            lock(this)
            {
                // The connection point's presence, not the list's, decides whether Init runs; Init
                // sets both and teardown clears both together.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                // The helper is advised before it is added to the list, so a failed Advise leaves
                // the list unchanged while any connection point set up by Init stays in place.
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                helper.m_OnStunFailureDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Helpers created for other events hold null in their OnStunFailure field and are skipped,
        /// so removing this event never unadvises another event's subscription.
        /// </summary>
        public void remove_OnStunFailure(_ISIPClientCtlEvents_OnStunFailureEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnStunFailureDelegate != null && helper.m_OnStunFailureDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise uses the cookie saved at add time; the helper object is
                            // only dropped from the list here, not released.
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The connection point is released only when this removal empties the
                            // list; helpers still advised for any other event keep it alive.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnRegistrationSuccess
        public void add_OnRegistrationSuccess(_ISIPClientCtlEvents_OnRegistrationSuccessEventHandler handler)
        {
            // The add sequence matches the other events: lazy Init, a new helper, Advise, store
            // the cookie and the handler, then append to the list.
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The handler is stored after Advise succeeds, so the helper is already registered
                // as a sink when its delegate field is filled in.
                helper.m_OnRegistrationSuccessDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Example: handlers A, B, A added for this event give list entries 0, 1 and 2; one removal
        /// of A drops entry 0 and breaks, leaving B and the second A advised.
        /// </summary>
        public void remove_OnRegistrationSuccess(_ISIPClientCtlEvents_OnRegistrationSuccessEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnRegistrationSuccessDelegate != null && helper.m_OnRegistrationSuccessDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example with one helper left: nCount is 1, the helper is removed and
                            // unadvised, then the connection point is released and the list
                            // discarded.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnRegistrationFailure
        public void add_OnRegistrationFailure(_ISIPClientCtlEvents_OnRegistrationFailureEventHandler handler)
        {
            // Both the lazy Init and the Advise run under the same lock, so two threads adding at
            // once cannot both see a null connection point and run Init twice.
            lock(this)
            {
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                helper.m_OnRegistrationFailureDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// When the list is null, because no handler was added yet or all were removed, the call
        /// returns without touching the connection point, which is also null then.
        /// </summary>
        public void remove_OnRegistrationFailure(_ISIPClientCtlEvents_OnRegistrationFailureEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        // The null check runs first so Equals is never called on a missing
                        // delegate; a null handler argument therefore matches nothing here.
                        if (helper.m_OnRegistrationFailureDelegate != null && helper.m_OnRegistrationFailureDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnUnregistration
        public void add_OnUnregistration(_ISIPClientCtlEvents_OnUnregistrationEventHandler handler)
        {
            lock(this)
            {
                // After a full teardown this test is true again, so subscribing anew after
                // removing every handler behaves exactly like the first subscription.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                helper.m_OnUnregistrationDelegate = handler;
                // Appending keeps add order, which is the order the remove_ accessors search in,
                // so the earliest matching subscription is always the one removed.
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Removal is by delegate equality, not by cookie; callers never see cookies, so passing an
        /// equal handler is the only way to end this subscription.
        /// </summary>
        public void remove_OnUnregistration(_ISIPClientCtlEvents_OnUnregistrationEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnUnregistrationDelegate != null && helper.m_OnUnregistrationDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Any earlier removal that emptied the list already nulled
                            // m_aEventSinkHelpers, so reaching this test means the list had at
                            // least one entry when counted.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnReregistration
        public void add_OnReregistration(_ISIPClientCtlEvents_OnReregistrationEventHandler handler)
        {
            lock(this)
            {
                // If Init throws, nothing after it runs: no helper is created and the list is
                // untouched, so a later add simply retries the lookup.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The helper is told only about this event's handler; notifications for other
                // events reach it with null delegate fields for those events.
                helper.m_OnReregistrationDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Each call unadvises at most one subscription; when the same handler was added to this
        /// event several times, each call removes the oldest remaining one.
        /// </summary>
        public void remove_OnReregistration(_ISIPClientCtlEvents_OnReregistrationEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnReregistrationDelegate != null && helper.m_OnReregistrationDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // When this check is false the connection point stays shared by the
                            // helpers that remain, and only this helper's advise ends.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnAlerting
        public void add_OnAlerting(_ISIPClientCtlEvents_OnAlertingEventHandler handler)
        {
            lock(this)
            {
                // All 25 add_ accessors share this one connection point and list; the event a
                // helper serves is decided only by which delegate field gets set below.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                // Each Advise call registers a separate sink, so the COM object holds one sink per
                // subscription rather than one per provider.
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                helper.m_OnAlertingDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The search covers the whole list, including helpers for other events, so its cost grows
        /// with the total number of subscriptions on this provider.
        /// </summary>
        public void remove_OnAlerting(_ISIPClientCtlEvents_OnAlertingEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnAlertingDelegate != null && helper.m_OnAlertingDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                // After the release the wrapper must not be used again; nulling
                                // the field ensures the next add obtains a new one through Init.
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnConnected
        public void add_OnConnected(_ISIPClientCtlEvents_OnConnectedEventHandler handler)
        {
            lock(this)
            {
                // Because m_ConnectionPoint and m_aEventSinkHelpers are reset together, this test
                // alone guarantees the list exists once it is false.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // Setting the delegate field after storing the cookie keeps each helper paired
                // with exactly one handler and one cookie for its lifetime.
                helper.m_OnConnectedDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// A handler that was never added for OnConnected, or was already removed, finds no match
        /// and leaves both the list and the connection point as they were.
        /// </summary>
        public void remove_OnConnected(_ISIPClientCtlEvents_OnConnectedEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnConnectedDelegate != null && helper.m_OnConnectedDelegate.Equals(handler))
                        {
                            // Removing by index while the loop is still at i is safe only because
                            // the break below ends the loop before the next index would be read.
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnRedirectSuccess
        public void add_OnRedirectSuccess(_ISIPClientCtlEvents_OnRedirectSuccessEventHandler handler)
        {
            lock(this)
            {
                // The first subscription to any event triggers Init, not just the first
                // subscription to this one, since all events share the same connection point.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // As with every add_, only this one delegate field is set on the new helper,
                // keeping it bound to OnRedirectSuccess alone.
                helper.m_OnRedirectSuccessDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The earliest equal OnRedirectSuccess handler wins; later duplicates stay advised until
        /// further remove calls reach them.
        /// </summary>
        public void remove_OnRedirectSuccess(_ISIPClientCtlEvents_OnRedirectSuccessEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnRedirectSuccessDelegate != null && helper.m_OnRedirectSuccessDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if (nCount <= 1)
                            {
                                // Releasing decrements the wrapper's reference count on the COM
                                // connection point; this runs once per teardown, matching the
                                // single FindConnectionPoint in Init.
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnRedirectFailure
        public void add_OnRedirectFailure(_ISIPClientCtlEvents_OnRedirectFailureEventHandler handler)
        {
            lock(this)
            {
                // A provider that has gone through several full subscribe and unsubscribe cycles
                // calls Init once per cycle, each time performing a new FindConnectionPoint on the
                // stored container.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                helper.m_OnRedirectFailureDelegate = handler;
                // The list only grows here; entries leave it only through a matching remove_ call,
                // which drops one helper each time.
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Unsubscribing touches only the first helper whose OnRedirectFailure field equals the
        /// handler; no other helper or event is affected unless this removal empties the list.
        /// </summary>
        public void remove_OnRedirectFailure(_ISIPClientCtlEvents_OnRedirectFailureEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnRedirectFailureDelegate != null && helper.m_OnRedirectFailureDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: three helpers in the list means nCount is 3, so this
                            // removal leaves two advised and the connection point stays in use.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnDTMF
        public void add_OnDTMF(_ISIPClientCtlEvents_OnDTMFEventHandler handler)
        {
            lock(this)
            {
                // Subscribing to OnDTMF when other events already have handlers reuses the
                // existing connection point and skips Init.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The handler is kept only inside the helper; the provider holds no separate table
                // of handlers per event.
                helper.m_OnDTMFDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The existing comment applies literally: on a match the helper is taken out of the list
        /// and its advise ended, and other helpers keep their positions shifted down by one.
        /// </summary>
        public void remove_OnDTMF(_ISIPClientCtlEvents_OnDTMFEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnDTMFDelegate != null && helper.m_OnDTMFDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The teardown check uses the count taken before RemoveAt, not
                            // m_aEventSinkHelpers.Count afterwards, so the test for the last
                            // helper is written as nCount <= 1.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnTerminatedLine
        public void add_OnTerminatedLine(_ISIPClientCtlEvents_OnTerminatedLineEventHandler handler)
        {
            lock(this)
            {
                // Under the lock, a concurrent remove that just tore everything down finishes
                // first, so this test sees the nulled state and re-runs Init.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // Each helper carries a single delegate and cookie pair; subscribing one handler
                // to both OnTerminatedLine and OnConnectingLine takes two helpers.
                helper.m_OnTerminatedLineDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Search and removal follow the same order as every other remove_ accessor: match, remove
        /// from list, unadvise, then tear down when the list became empty.
        /// </summary>
        public void remove_OnTerminatedLine(_ISIPClientCtlEvents_OnTerminatedLineEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnTerminatedLineDelegate != null && helper.m_OnTerminatedLineDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Whether teardown happens depends on the total helper count across
                            // all events, not on how many OnTerminatedLine handlers remain.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnConnectingLine
        public void add_OnConnectingLine(_ISIPClientCtlEvents_OnConnectingLineEventHandler handler)
        {
            lock(this)
            {
                // Init is the only place the helper list is created, so an add that skipped Init
                // relies on a list created by an earlier Init that is still in place.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // No check prevents adding the same handler twice; duplicates become separate
                // helpers and separate advises.
                helper.m_OnConnectingLineDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Removing the last OnConnectingLine handler does not release the connection point when
        /// handlers for other events are still subscribed.
        /// </summary>
        public void remove_OnConnectingLine(_ISIPClientCtlEvents_OnConnectingLineEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnConnectingLineDelegate != null && helper.m_OnConnectingLineDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: list holds one OnConnectingLine helper; nCount is 1, and
                            // after Unadvise the connection point is released, leaving the
                            // provider ready for a fresh Init.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnPlayfileStop
        public void add_OnPlayfileStop(_ISIPClientCtlEvents_OnPlayfileStopEventHandler handler)
        {
            lock(this)
            {
                // An add after Dispose still follows this path; the accessor does not check
                // whether Dispose has been called.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The new helper's cookie and delegate are written while the lock is held, so a
                // remove running on another thread cannot see the helper before both are set.
                helper.m_OnPlayfileStopDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// When the list exists but has no OnPlayfileStop helpers, the loop visits every entry,
        /// finds no match and exits with nothing changed.
        /// </summary>
        public void remove_OnPlayfileStop(_ISIPClientCtlEvents_OnPlayfileStopEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnPlayfileStopDelegate != null && helper.m_OnPlayfileStopDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // A count of 0 cannot reach this point, because the loop body only
                            // runs when nCount is at least 1.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnHold
        public void add_OnHold(_ISIPClientCtlEvents_OnHoldEventHandler handler)
        {
            lock(this)
            {
                // Lazy connection means constructing the provider alone never registers anything
                // with the COM object; only an add does.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The handler reference stays reachable through the helper and the list until a
                // matching remove_ call drops the helper.
                helper.m_OnHoldDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The handler must be equal to the one added; an anonymous method or lambda written again
        /// at the removal site is a new delegate and may not match.
        /// </summary>
        public void remove_OnHold(_ISIPClientCtlEvents_OnHoldEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnHoldDelegate != null && helper.m_OnHoldDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // This removal's Unadvise has already run by now, so the release below
                            // happens only after the last advise on the connection point has
                            // ended.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnRemoteHold
        public void add_OnRemoteHold(_ISIPClientCtlEvents_OnRemoteHoldEventHandler handler)
        {
            lock(this)
            {
                // Each provider keeps its own connection point and list, so two providers over the
                // same container advise independently.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The helper for OnRemoteHold differs from the OnHold helper only in which
                // delegate field is filled.
                helper.m_OnRemoteHoldDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The first match is taken by index order, which is add order across all events, so the
        /// oldest equal OnRemoteHold subscription goes first.
        /// </summary>
        public void remove_OnRemoteHold(_ISIPClientCtlEvents_OnRemoteHoldEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnRemoteHoldDelegate != null && helper.m_OnRemoteHoldDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // When this is false the removal ends after Unadvise and break,
                            // leaving m_aEventSinkHelpers with one fewer entry.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnPIMIncomingMessage
        public void add_OnPIMIncomingMessage(_ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler handler)
        {
            lock(this)
            {
                // The check and the Init call run inside the lock, so no other accessor can
                // observe a connection point without a list.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The helper is bound to OnPIMIncomingMessage solely by this assignment; its
                // cookie alone does not say which event it serves.
                helper.m_OnPIMIncomingMessageDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Both nulling steps at teardown happen inside the lock, so a concurrent add waits and
        /// then sees the cleared state.
        /// </summary>
        public void remove_OnPIMIncomingMessage(_ISIPClientCtlEvents_OnPIMIncomingMessageEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnPIMIncomingMessageDelegate != null && helper.m_OnPIMIncomingMessageDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: after adding handlers to OnPIMIncomingMessage and
                            // OnLocalMediaStarted and removing the first, nCount was 2, so the
                            // connection point survives for the other event.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnLocalMediaStarted
        public void add_OnLocalMediaStarted(_ISIPClientCtlEvents_OnLocalMediaStartedEventHandler handler)
        {
            lock(this)
            {
                // Every add, for any event, either finds a live connection point or creates one
                // here; no add runs Advise on a null reference unless Init left it null without
                // throwing.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The handler is stored once per subscription; calling add with a multicast
                // delegate stores the whole delegate in one helper.
                helper.m_OnLocalMediaStartedDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// A multicast delegate is matched as a whole by Equals, so removing it requires an equal
        /// delegate with the same invocation list.
        /// </summary>
        public void remove_OnLocalMediaStarted(_ISIPClientCtlEvents_OnLocalMediaStartedEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnLocalMediaStartedDelegate != null && helper.m_OnLocalMediaStartedDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The released wrapper is the one returned by Init's
                            // FindConnectionPoint, used by every Advise and Unadvise since that
                            // Init.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnLocalMediaStoped
        public void add_OnLocalMediaStoped(_ISIPClientCtlEvents_OnLocalMediaStopedEventHandler handler)
        {
            lock(this)
            {
                // Reusing the connection point across events keeps one FindConnectionPoint per
                // active period instead of one per event.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // Only the OnLocalMediaStoped field is set; the name is used exactly as it appears
                // on the event interface.
                helper.m_OnLocalMediaStopedDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// This accessor and its add counterpart must be paired by the caller; a handler never
        /// removed stays advised until Dispose's Finalize runs.
        /// </summary>
        public void remove_OnLocalMediaStoped(_ISIPClientCtlEvents_OnLocalMediaStopedEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnLocalMediaStopedDelegate != null && helper.m_OnLocalMediaStopedDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The teardown here is identical for every event, so the last removal
                            // to empty the list releases the connection point, whichever event it
                            // was for.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnRemoteMediaStarted
        public void add_OnRemoteMediaStarted(_ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler handler)
        {
            lock(this)
            {
                // The connection point found by Init is shared; a handler here and one on
                // OnLocalMediaStarted are both advised on it.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // Each advise creates an independent sink, so the COM object calls this helper
                // separately from any other subscribed helper.
                helper.m_OnRemoteMediaStartedDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The existing comment's "unsink" is the Unadvise call with the helper's stored cookie.
        /// </summary>
        public void remove_OnRemoteMediaStarted(_ISIPClientCtlEvents_OnRemoteMediaStartedEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnRemoteMediaStartedDelegate != null && helper.m_OnRemoteMediaStartedDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Example: two OnRemoteMediaStarted helpers and nothing else; the
                            // first removal sees nCount 2 and keeps things alive, the second sees
                            // 1 and tears down.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnRemoteMediaStoped
        public void add_OnRemoteMediaStoped(_ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler handler)
        {
            lock(this)
            {
                // Init replaces m_aEventSinkHelpers with a new empty list, which is harmless here
                // because this branch runs only when teardown already nulled it.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // The cookie stored two lines above must stay with this helper; remove_ passes it
                // to Unadvise, and a wrong cookie would end a different sink's advise.
                helper.m_OnRemoteMediaStopedDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Unsubscribing a handler that was removed already is a no-op, since its helper is no
        /// longer in the list.
        /// </summary>
        public void remove_OnRemoteMediaStoped(_ISIPClientCtlEvents_OnRemoteMediaStopedEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnRemoteMediaStopedDelegate != null && helper.m_OnRemoteMediaStopedDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Releasing only when the list is empty keeps the wrapper alive as
                            // long as any stored cookie may still be passed to Unadvise.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnOutgoingSipRequest
        public void add_OnOutgoingSipRequest(_ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler handler)
        {
            lock(this)
            {
                // This accessor and its OnOutgoingSipResponse, OnIncomingSipRequest and
                // OnIncomingSipResponse siblings share the same lazily created connection point.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // Storing the handler in its own field lets one helper type serve every event,
                // with unset fields marking the events it does not handle.
                helper.m_OnOutgoingSipRequestDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Only helpers whose OnOutgoingSipRequest field is set are candidates; the null test
        /// spares helpers from other events the Equals call.
        /// </summary>
        public void remove_OnOutgoingSipRequest(_ISIPClientCtlEvents_OnOutgoingSipRequestEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnOutgoingSipRequestDelegate != null && helper.m_OnOutgoingSipRequestDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // If this removal empties the list, the next add for any event will
                            // look up the connection point again through Init.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnOutgoingSipResponse
        public void add_OnOutgoingSipResponse(_ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler handler)
        {
            lock(this)
            {
                // Init can run many times over the provider's life, once after each full teardown,
                // but never twice in a row without a teardown between.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // A helper stays paired with this handler until removal; nothing in the provider
                // modifies a helper's delegate field after this assignment.
                helper.m_OnOutgoingSipResponseDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// The loop stops at the first match and leaves later equal OnOutgoingSipResponse
        /// subscriptions untouched for subsequent calls.
        /// </summary>
        public void remove_OnOutgoingSipResponse(_ISIPClientCtlEvents_OnOutgoingSipResponseEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnOutgoingSipResponseDelegate != null && helper.m_OnOutgoingSipResponseDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // The decision is taken after RemoveAt and Unadvise, so the last
                            // helper is fully unadvised before the connection point is released.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnIncomingSipRequest
        public void add_OnIncomingSipRequest(_ISIPClientCtlEvents_OnIncomingSipRequestEventHandler handler)
        {
            lock(this)
            {
                // Adding handlers to all events still yields exactly one connection point per
                // active period, found by the first of these adds.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // Each helper carries at most one non-null delegate, which is set here for
                // incoming requests.
                helper.m_OnIncomingSipRequestDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// A remove with a handler of the right type but a different target finds no match, since
        /// delegate equality includes the target object.
        /// </summary>
        public void remove_OnIncomingSipRequest(_ISIPClientCtlEvents_OnIncomingSipRequestEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnIncomingSipRequestDelegate != null && helper.m_OnIncomingSipRequestDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // Teardown nulls m_aEventSinkHelpers too, so a remove right after this
                            // finds a null list and returns immediately.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // event: OnIncomingSipResponse
        public void add_OnIncomingSipResponse(_ISIPClientCtlEvents_OnIncomingSipResponseEventHandler handler)
        {
            lock(this)
            {
                // Same lazy pattern as every add: a null connection point means either never
                // subscribed or fully unsubscribed, and both cases need Init.
                if (m_ConnectionPoint == null)
                    Init();
                _ISIPClientCtlEvents_SinkHelper helper = new _ISIPClientCtlEvents_SinkHelper();
                int nCookie = 0;
                m_ConnectionPoint.Advise(helper, out nCookie);
                helper.m_dwCookie = nCookie;
                // Once this line runs, the helper is complete: advised, holding its cookie and
                // holding its OnIncomingSipResponse handler.
                helper.m_OnIncomingSipResponseDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Removal leaves helpers for other events in place and their order unchanged apart from
        /// the shift caused by RemoveAt.
        /// </summary>
        public void remove_OnIncomingSipResponse(_ISIPClientCtlEvents_OnIncomingSipResponseEventHandler handler)
        {
            lock(this)
            {
                // look for handler in event sink collection, unsink it, and remove it from internal collection
                if (m_aEventSinkHelpers != null) 
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        _ISIPClientCtlEvents_SinkHelper helper = (_ISIPClientCtlEvents_SinkHelper)m_aEventSinkHelpers[i];
                        if (helper.m_OnIncomingSipResponseDelegate != null && helper.m_OnIncomingSipResponseDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            // As in every remove_ accessor, nCount counts helpers across all
                            // events, so this branch runs only when this helper was the last
                            // subscription of any kind.
                            if (nCount <= 1)
                            {
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Stores the container and nothing more; no connection point is looked up until the first
        /// add_ accessor runs.
        /// </summary>
        public _ISIPClientCtlEvents_EventProvider(object container)
        {
            // The cast throws InvalidCastException when the object does not implement
            // IConnectionPointContainer, so an unsuitable container fails at construction rather
            // than at the first subscription.
            m_ConnectionPointContainer = (IConnectionPointContainer)container;
        }
        /// <summary>
        /// Takes no lock and does not touch the list or the connection point directly; everything
        /// it does goes through Finalize.
        /// </summary>
        public void Dispose()
        {
            // Runs the Finalize member at disposal time instead of leaving it to the garbage
            // collector.
            Finalize();
            // Tells the runtime not to call the finalizer for this object later, since Dispose has
            // already run Finalize.
            GC.SuppressFinalize(this);
        }
    }
}
