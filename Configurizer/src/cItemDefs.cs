/*
 * COM interface that names cItemDefsClass as its coclass and adds nothing to _cItemDefs.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("8B6CF75C-E0C2-4B5E-9768-EBC4AB3317ED")]
    [CoClass(typeof(cItemDefsClass))]
    public interface cItemDefs : _cItemDefs
    {
    }
}
