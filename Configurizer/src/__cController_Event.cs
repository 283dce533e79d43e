/*
 * Exposes the controller's two events as .NET events over COM. __cController_EventProvider
 * implements them explicitly and passes each add and remove on to its add_ and remove_ methods,
 * where every handler becomes its own advise on the connection point.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    /// <summary>
    /// The .NET events of the controller's source interface __cController.
    /// </summary>
    [ComEventInterface(typeof(__cController), typeof(__cController_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface __cController_Event
    {
        event __cController_InputNeededEventHandler InputNeeded;

        event __cController_SaveProgressUpdatedEventHandler SaveProgressUpdated;
    }

    internal sealed partial class __cController_EventProvider
    {
        event __cController_InputNeededEventHandler __cController_Event.InputNeeded
        {
            add { add_InputNeeded(value); }
            remove { remove_InputNeeded(value); }
        }

        event __cController_SaveProgressUpdatedEventHandler __cController_Event.SaveProgressUpdated
        {
            add { add_SaveProgressUpdated(value); }
            remove { remove_SaveProgressUpdated(value); }
        }
    }
}
