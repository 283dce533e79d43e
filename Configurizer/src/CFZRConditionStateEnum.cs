/*
 * Declares the states of a condition as single-bit values from 1 to 0x20, so they can be combined
 * in one integer.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("7AF43F14-55FA-4C64-96D1-60D39178CB3B")]
    public enum CFZRConditionStateEnum
    {
        cfzrConditionStateProcessing = 1,
        /// <summary>
        /// Takes 2 implicitly from the line above, filling the bit between 1 and 4.
        /// </summary>
        cfzrConditionStateReady,
        cfzrConditionStateTrue = 4,
        cfzrConditionStateFalse = 8,
        cfzrConditionStateError = 0x10,
        cfzrConditionStateDependencyError = 0x20
    }
}
