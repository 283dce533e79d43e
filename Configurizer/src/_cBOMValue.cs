/*
 * Declares a dual COM interface for a single value. Its default member is Value, and only a
 * property-put accessor is declared for it, so the value can be assigned but not read through this
 * interface.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("E7020DAC-369B-402B-908C-0DF46E2573F5")]
    [DefaultMember("Value")]
    public interface _cBOMValue
    {
        /// <summary>
        /// DispId 0 is the default-member ID, so a late-bound caller that assigns directly to the
        /// object lands here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0)]
        [SpecialName]
        void let_Value([MarshalAs(UnmanagedType.Struct), In] object p0);
    }
}
