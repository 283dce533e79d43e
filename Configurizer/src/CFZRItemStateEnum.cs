/*
 * Declares the states of an item as single-bit values from 1 to 0x100, so several states can be
 * stored together in one integer.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("44F64AFC-5A4A-4613-BD36-BF2E35ADFE3A")]
    public enum CFZRItemStateEnum
    {
        cfzrItemStateProcessing = 1,
        /// <summary>
        /// Takes 2 implicitly as the value after 1, the bit between processing and condition-true.
        /// </summary>
        cfzrItemStateParentReady,
        cfzrItemStateConditionTrue = 4,
        cfzrItemStateHasAttributes = 8,
        cfzrItemStateHasParts = 0x10,
        cfzrItemStateNotNeeded = 0x20,
        cfzrItemStateReady = 0x40,
        cfzrItemStateError = 0x80,
        cfzrItemStateErrorSubadjacent = 0x100
    }
}
