/*
 * Declares flags that pick which attributes are included in output. The flags can be OR-ed
 * together, and the zero member sets no bit.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("BFEE1A81-80A6-4A8B-B206-0E2383A7CD66")]
    public enum CFZROutputAttributeInclusionFlag
    {
        /// <summary>
        /// Being zero, this member adds nothing when combined with other flags, and it is what an
        /// omitted optional argument of this type passes.
        /// </summary>
        cfzrIncludeAttributesProcessed = 0,
        cfzrIncludeAttributesPendingValue = 1,
        cfzrIncludeAttributesHidden = 2,
        cfzrIncludeAttributesWithErrors = 4,
        cfzrIncludeAttributesNotNeeded = 8
    }
}
