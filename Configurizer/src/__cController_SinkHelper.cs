/*
 * Declares delegate types for the two controller events and a sink class that implements the event
 * interface. When the COM source calls one of its methods, the sink forwards the call to the
 * delegate stored in the matching public field. If that field is null, the event is dropped. The
 * sink also stores an integer cookie, which starts at 0.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComVisible(false)]
    public delegate void __cController_InputNeededEventHandler([In, Out, MarshalAs(UnmanagedType.Interface)] ref cAttributeDef oAttributeDef);

    [ComVisible(false)]
    public delegate void __cController_SaveProgressUpdatedEventHandler([In] float sngProgress);

    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __cController_SinkHelper : __cController
    {
        /// <summary>
        /// Receives InputNeeded calls; it is null until a handler is assigned.
        /// </summary>
        public __cController_InputNeededEventHandler m_InputNeededDelegate;

        /// <summary>
        /// Receives SaveProgressUpdated calls; it is null until a handler is assigned.
        /// </summary>
        public __cController_SaveProgressUpdatedEventHandler m_SaveProgressUpdatedDelegate;

        /// <summary>
        /// Integer cookie kept alongside the sink; it is zero after construction.
        /// </summary>
        public int m_dwCookie;

        public void InputNeeded(ref cAttributeDef oAttributeDef)
        {
            // With no delegate attached, the call returns without doing anything, and the caller
            // gets oAttributeDef back unchanged.
            if (m_InputNeededDelegate != null)
            {
                // Passing by ref means any replacement object the handler assigns is returned to
                // the COM caller.
                m_InputNeededDelegate(ref oAttributeDef);
                return;
            }
        }

        /// <summary>
        /// Forwards the progress value unchanged; with no delegate set, the call is ignored.
        /// </summary>
        public void SaveProgressUpdated(float sngProgress)
        {
            if (m_SaveProgressUpdatedDelegate != null)
            {
                m_SaveProgressUpdatedDelegate(sngProgress);
                return;
            }
        }

        /// <summary>
        /// The constructor is internal, so only this assembly can create sinks. Each sink starts
        /// with no handlers and a cookie of 0.
        /// </summary>
        internal __cController_SinkHelper()
        {
            m_dwCookie = 0;
            m_InputNeededDelegate = null;
            m_SaveProgressUpdatedDelegate = null;
        }
    }
}
