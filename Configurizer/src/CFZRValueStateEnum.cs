/*
 * Declares the states of a value as bit flags that can be combined in one integer. The bit for 2
 * has no member, so the values run 1, 4, 8 and so on up to 0x80.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("4DDCFE24-E368-413E-99D2-9EA909FE2DE0")]
    public enum CFZRValueStateEnum
    {
        cfzrValueStateProcessing = 1,
        cfzrValueStateConditionTrue = 4,
        cfzrValueStateProcessed = 8,
        cfzrValueStateNotNeeded = 0x10,
        cfzrValueStateError = 0x20,
        cfzrValueStateErrorSubAdjacent = 0x40,
        cfzrValueStateDependencyError = 0x80
    }
}
