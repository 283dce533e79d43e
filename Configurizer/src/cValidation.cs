/*
 * COM interface that names cValidationClass as its coclass and adds no members to _cValidation.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("A7C3E5D1-2B94-4F60-8D1E-5C7B9A3F0E12")]
    [CoClass(typeof(cValidationClass))]
    public interface cValidation : _cValidation
    {
    }
}
