/*
 * COM interface that names cItemDefClass as its coclass and adds nothing to _cItemDef.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("2BD3E354-BC17-4812-922D-0126C59E87A9")]
    [CoClass(typeof(cItemDefClass))]
    public interface cItemDef : _cItemDef
    {
    }
}
