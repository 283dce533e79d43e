/*
 * Declares the COM dispatch event interface through which the controller raises two events. One
 * hands over an attribute definition that needs input, and the other reports save progress as a
 * float.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("91DDBA73-BF90-419A-8B14-1C4045A4C15D")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface __cController
    {
        /// <summary>
        /// Dispatch IDs 1 and 2 are how the COM event source calls these methods, so changing them
        /// breaks event delivery.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void InputNeeded([In, Out, MarshalAs(UnmanagedType.Interface)] ref cAttributeDef oAttributeDef);

        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SaveProgressUpdated([In] float sngProgress);
    }
}
