/*
 * COM interface that names cItemDefPtrsClass as its coclass and adds no members to _cItemDefPtrs.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("BB4399FC-1133-47EE-85CC-FFB41542B9C1")]
    [CoClass(typeof(cItemDefPtrsClass))]
    public interface cItemDefPtrs : _cItemDefPtrs
    {
    }
}
