/*
 * An empty COM interface with no coclass, flagged hidden, dual, non-extensible and dispatchable in
 * the type library.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("6D1F0B52-3C4E-4B7A-9E21-8F5A0C7D2E64")]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface cItemDefPtr
    {
    }
}
