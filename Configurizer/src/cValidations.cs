/*
 * Adds no members to _cValidations; CoClass makes new cValidations() create a cValidationsClass.
 */
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [Guid("CD82EB82-BACC-439B-8A88-E837315B969D")]
    [CoClass(typeof(cValidationsClass))]
    public interface cValidations : _cValidations
    {
    }
}
