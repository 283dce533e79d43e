/*
 * COM interface that names cErrorClass as its coclass and adds nothing to _cError.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("3E8F1C27-6A5D-4B09-B2C4-D1E7F9A05B38")]
    [CoClass(typeof(cErrorClass))]
    public interface cError : _cError
    {
    }
}
