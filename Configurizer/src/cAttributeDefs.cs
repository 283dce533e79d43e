/*
 * A COM interface that adds nothing to _cAttributeDefs and names cAttributeDefsClass as its
 * coclass.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("5D0780AC-C073-4A65-B17B-7EF3CD3CF595")]
    [CoClass(typeof(cAttributeDefsClass))]
    public interface cAttributeDefs : _cAttributeDefs
    {
    }
}
