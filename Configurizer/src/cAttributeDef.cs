/*
 * A COM interface that adds nothing to _cAttributeDef and names cAttributeDefClass as its coclass.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("EAE69426-6852-4C61-A9CB-5E4932E28EC3")]
    [CoClass(typeof(cAttributeDefClass))]
    public interface cAttributeDef : _cAttributeDef
    {
    }
}
