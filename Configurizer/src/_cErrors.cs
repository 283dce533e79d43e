/*
 * Declares a dual COM error collection. It can be enumerated, counted and cleared.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("8E12ED06-CDDF-4F1C-B098-2FA7CAE0104C")]
    public interface _cErrors : IEnumerable
    {
        /// <summary>
        /// DispId -4 is the COM new-enumerator ID. The marshaler turns the COM enumerator into a
        /// .NET IEnumerator.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=2.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();

        /// <summary>
        /// Empties the collection; after the call, Count is expected to read 0.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809351)]
        void Clear();

        /// <summary>
        /// A read-only 32-bit count of the errors held.
        /// </summary>
        [DispId(1610809344)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }
}
