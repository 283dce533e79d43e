/*
 * Exposes the COM events of __cController as .NET add and remove handler methods. Each added
 * handler gets its own sink helper, which is advised on a connection point found through the
 * container passed to the constructor, and the helper keeps the cookie that advise returns. Both
 * event kinds share one helper list and one connection point. The connection point is looked up on
 * the first add and released when the last helper is removed. Every add and remove runs under a
 * lock on the instance.
 */
#pragma warning disable 1591

namespace Configurizer
{
    using System;
    using System.Runtime.InteropServices;
    
    
    /// <summary>
    /// Helper class that implements the .NET event handling pattern for IConnectionPoint.
    /// </summary>
    internal sealed partial class __cController_EventProvider : __cController_Event, IDisposable
    {
        
        /// <summary>
        /// Set once by the constructor and kept for the object's lifetime, so Init can look the
        /// connection point up again after a full release.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds helpers for both event kinds together, so its count covers all handlers. It is
        /// null until the first add and again after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null means there are no subscribers yet, or none left; the add methods test this to
        /// decide whether to call Init.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point for the interface ID of __cController and starts an empty
        /// sink list. Runs on the first add and again after the last handler is removed.
        /// </summary>
        private void Init()
        {
            System.Guid interfaceId = typeof(__cController).GUID;
            this.m_ConnectionPointContainer.FindConnectionPoint(ref interfaceId, out this.m_ConnectionPoint);
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        public void add_InputNeeded(__cController_InputNeededEventHandler handler)
        {
            lock(this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __cController_SinkHelper eventSinkHelper = new __cController_SinkHelper();
                // Advise fills the cookie field of the helper, which the remove methods later pass
                // to Unadvise.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out eventSinkHelper.m_dwCookie);
                eventSinkHelper.m_InputNeededDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }
        
        public void remove_InputNeeded(__cController_InputNeededEventHandler handler)
        {
            lock(this) {
                if ((this.m_aEventSinkHelpers == null)) {
                    return;
                }
                int count = this.m_aEventSinkHelpers.Count;
                // The loop bound is read before removal, which holds only because the loop breaks
                // right after removing an item. Only the first matching helper goes, so a handler
                // added twice needs two removes. A handler that is not found leaves everything
                // unchanged.
                for (int index = 0; (index < count); index = (index + 1)) {
                    __cController_SinkHelper eventSinkHelper = ((__cController_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((eventSinkHelper.m_InputNeededDelegate != null) 
                                && (eventSinkHelper.m_InputNeededDelegate.Equals(handler) == true))) {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                        // The count is taken before removal, so 1 means the list is now empty. For
                        // example, with one helper for each event, removing one leaves the
                        // connection point alive because count was 2.
                        if ((count == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        
        public void add_SaveProgressUpdated(__cController_SaveProgressUpdatedEventHandler handler)
        {
            lock(this) {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                __cController_SinkHelper eventSinkHelper = new __cController_SinkHelper();
                this.m_ConnectionPoint.Advise(eventSinkHelper, out eventSinkHelper.m_dwCookie);
                eventSinkHelper.m_SaveProgressUpdatedDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }
        
        public void remove_SaveProgressUpdated(__cController_SaveProgressUpdatedEventHandler handler)
        {
            lock(this) {
                if ((this.m_aEventSinkHelpers == null)) {
                    return;
                }
                int count = this.m_aEventSinkHelpers.Count;
                for (int index = 0; (index < count); index = (index + 1)) {
                    __cController_SinkHelper eventSinkHelper = ((__cController_SinkHelper)(this.m_aEventSinkHelpers[index]));
                    if (((eventSinkHelper.m_SaveProgressUpdatedDelegate != null) 
                                && (eventSinkHelper.m_SaveProgressUpdatedDelegate.Equals(handler) == true))) {
                        this.m_aEventSinkHelpers.RemoveAt(index);
                        this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                        // Same shared-count rule as the other remove method: the connection point
                        // is released only when no helper of either event kind remains.
                        if ((count == 1)) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        
        public __cController_EventProvider(object obj)
        {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(obj));
        }
        
        public void Dispose()
        {
            // Finalize is called through reflection, and finalization is then suppressed so the
            // collector does not run it a second time.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
