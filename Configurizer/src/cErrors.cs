/*
 * COM interface that names cErrorsClass as its coclass and adds nothing to _cErrors.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("8E12ED06-CDDF-4F1C-B098-2FA7CAE0104C")]
    [CoClass(typeof(cErrorsClass))]
    public interface cErrors : _cErrors
    {
    }
}
