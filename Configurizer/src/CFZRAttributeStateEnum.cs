/*
 * Declares the states an attribute can be in, exposed to COM under a fixed GUID. The values are
 * powers of two, so several states can be held in one integer as bit flags.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("3926F7FD-E2F6-4CD7-BF71-A36EA6B852AC")]
    public enum CFZRAttributeStateEnum
    {
        cfzrAttrStateProcessing = 1,
        /// <summary>
        /// Takes 2 implicitly as the value after 1, which keeps every member a distinct single bit.
        /// </summary>
        cfzrAttrStateParentReady,
        cfzrAttrStateConditionTrue = 4,
        cfzrAttrStateValidationReady = 8,
        cfzrAttrStateValueSelected = 0x10,
        cfzrAttrStateNoValue = 0x20,
        cfzrAttrStateHasDefaultValue = 0x40,
        cfzrAttrStateReadyForInput = 0x80,
        cfzrAttrStateHasValue = 0x100,
        cfzrAttrStateNotNeeded = 0x200,
        cfzrAttrStateError = 0x400,
        cfzrAttrStateErrorSubadjacent = 0x800
    }
}
