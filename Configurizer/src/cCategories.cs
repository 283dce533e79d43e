/*
 * A COM interface that adds nothing to _cCategories and names cCategoriesClass as its coclass.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("74A8775F-98AE-4A0D-8C8D-0FF6E60A5617")]
    [CoClass(typeof(cCategoriesClass))]
    public interface cCategories : _cCategories
    {
    }
}
