/*
 * Adds no members to _cValueDefs; CoClass makes new cValueDefs() create a cValueDefsClass.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("291DEDED-86F8-4085-BE59-71664EC1C63E")]
    [CoClass(typeof(cValueDefsClass))]
    public interface cValueDefs : _cValueDefs
    {
    }
}
