/*
 * COM interface that names cItemConnectorsClass as its coclass and adds no members to
 * _cItemConnectors.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("A868D3DE-6115-4D00-A98D-7610DD13387C")]
    [CoClass(typeof(cItemConnectorsClass))]
    public interface cItemConnectors : _cItemConnectors
    {
    }
}
