/*
 * Exposes a COM object through one interface combining _cController and __cController_Event.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    /// <summary>
    /// CoClass makes new cController() create a cControllerClass instance.
    /// </summary>
    [ComImport]
    [Guid("E25B5615-20BA-4C3D-901D-FB8CC615B4EE")]
    [CoClass(typeof(cControllerClass))]
    public interface cController : _cController, __cController_Event
    {
    }
}
