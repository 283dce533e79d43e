/*
 * A COM interface that adds nothing to _cBOMValue and names cBOMValueClass as its coclass.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("E7020DAC-369B-402B-908C-0DF46E2573F5")]
    [CoClass(typeof(cBOMValueClass))]
    public interface cBOMValue : _cBOMValue
    {
    }
}
