/*
 * Declares a dual COM collection interface whose only declared member is enumeration. A custom
 * marshaler wraps the COM enumerator in a .NET IEnumerator, so the collection can be walked with
 * foreach and not by index.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("A2552846-CC35-47A2-ACBA-7953C7517904")]
    public interface _cBOMValues : IEnumerable
    {
        /// <summary>
        /// DispId -4 is the standard COM ID for the new-enumerator member, which scripting clients
        /// use for For Each loops.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        new IEnumerator GetEnumerator();
    }
}
