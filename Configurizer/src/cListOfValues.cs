/*
 * COM interface that names cListOfValuesClass as its coclass and adds no members to
 * _cListOfValues.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("F44D9500-2535-4F35-BB2A-393A6B221164")]
    [CoClass(typeof(cListOfValuesClass))]
    public interface cListOfValues : _cListOfValues
    {
    }
}
