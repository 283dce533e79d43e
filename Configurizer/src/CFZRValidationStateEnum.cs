/*
 * Declares validation states as plain sequential codes, not bit flags, running from -1 to 5.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("512F9376-FD64-4C4C-B242-662498EDA9F6")]
    public enum CFZRValidationStateEnum
    {
        /// <summary>
        /// No member has the value 1, and 0 is not-ready, so a zero-initialised field reads as
        /// not-ready.
        /// </summary>
        cfzrValidationError = -1,
        cfzrValidationNotReady = 0,
        cfzrValidationPending = 2,
        cfzrValidationReady = 3,
        cfzrValidationProcessing = 4,
        cfzrValidationNotNeeded = 5
    }
}
