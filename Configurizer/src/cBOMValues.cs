/*
 * A COM interface that adds nothing to _cBOMValues and names cBOMValuesClass as its coclass.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("A2552846-CC35-47A2-ACBA-7953C7517904")]
    [CoClass(typeof(cBOMValuesClass))]
    public interface cBOMValues : _cBOMValues
    {
    }
}
