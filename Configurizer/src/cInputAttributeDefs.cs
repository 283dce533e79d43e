/*
 * COM interface that names cInputAttributeDefsClass as its coclass and adds no members to
 * _cInputAttributeDefs.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("CCC1C759-5AC8-4282-A629-0F99E0073DF1")]
    [CoClass(typeof(cInputAttributeDefsClass))]
    public interface cInputAttributeDefs : _cInputAttributeDefs
    {
    }
}
