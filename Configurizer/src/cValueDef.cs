/*
 * Adds no members to _cValueDef; CoClass makes new cValueDef() create a cValueDefClass.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("F88EEDAF-8DD0-45A5-A859-E52DC1D9DA22")]
    [CoClass(typeof(cValueDefClass))]
    public interface cValueDef : _cValueDef
    {
    }
}
