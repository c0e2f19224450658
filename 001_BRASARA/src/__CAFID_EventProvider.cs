/*
 * Bridges COM connection-point events to .NET delegates for the AccessCodeAcquired event. The
 * constructor stores the COM object's connection-point container. The first add call looks up the
 * connection point and creates the list of sink helpers. Each added handler gets its own sink
 * helper, advised on the connection point, and its cookie is kept so that remove can unadvise it.
 * Add and remove both lock on the instance.
 */
namespace BRASARA {
    using System;
    using System.Collections;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;

    [ComVisible(false)]
    internal sealed partial class __CAFID_EventProvider : __CAFID_Event, IDisposable {
        // Helper method for adding an event interface. 
        private void Init() {
            IConnectionPoint connectionPoint = null;
            // Identifies the event interface whose connection point is requested from the
            // container.
            Guid guid = new Guid(new byte[] { 
                0xec, 9, 0x2d, 0xb5, 0x3b, 1, 0x89, 0x43, 0x8d, 0x30, 0x3a, 13, 0x10, 120, 70, 
                0x69
             });
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out connectionPoint);
            this.m_ConnectionPoint = connectionPoint;
            // Holds one sink helper per added handler, searched by remove.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public void add_AccessCodeAcquired(__CAFID_AccessCodeAcquiredEventHandler handler) {
            Monitor.Enter(this);
            try {
                // The connection point is looked up on the first add, and again after removing the
                // last handler has reset it to null.
                if (this.m_ConnectionPoint == null) {
                    this.Init();
                }
                __CAFID_SinkHelper helper = new __CAFID_SinkHelper();
                int dwCookie = 0;
                this.m_ConnectionPoint.Advise(helper, out dwCookie);
                // The cookie from Advise is the only way to detach this helper later.
                helper.m_dwCookie = dwCookie;
                helper.m_AccessCodeAcquiredDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            } finally {
                Monitor.Exit(this);
            }
        }
        public void remove_AccessCodeAcquired(__CAFID_AccessCodeAcquiredEventHandler handler) {
            Monitor.Enter(this);
            try {
                if (this.m_aEventSinkHelpers != null) {
                    // The count is taken before removal, so a value of 1 means the list is now
                    // empty.
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            __CAFID_SinkHelper helper = (__CAFID_SinkHelper)this.m_aEventSinkHelpers[index];
                            // Delegate equality compares target and method, and only the first
                            // matching helper is removed.
                            if (helper.m_AccessCodeAcquiredDelegate != null && helper.m_AccessCodeAcquiredDelegate.Equals(handler)) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if (count > 1) {
                                    break;
                                }
                                // When the last handler goes, the connection point is released and
                                // both fields are cleared, so a later add starts over through
                                // Init.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index++;
                        } while (index < count);
                    }
                }
            } finally {
                Monitor.Exit(this);
            }
        }
        public __CAFID_EventProvider(object pContainer) {
            // The cast throws if the object does not implement IConnectionPointContainer.
            this.m_ConnectionPointContainer = (IConnectionPointContainer)pContainer;
        }

        public void Dispose() {
            typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
        
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;
        private IConnectionPointContainer m_ConnectionPointContainer;
        }
    }
