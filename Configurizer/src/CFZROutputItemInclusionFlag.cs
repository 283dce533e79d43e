/*
 * Declares flags that pick which items are included in output. They can be OR-ed together, and the
 * zero member sets no bit.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("7FB2D61E-72E4-4C38-8A6C-DD2EA3C1C77F")]
    public enum CFZROutputItemInclusionFlag
    {
        cfzrIncludeItemsProcessed = 0,
        cfzrIncludeItemsPendingAttributes = 1,
        cfzrIncludeItemsWithErrors = 2,
        cfzrIncludeItemsNotNeeded = 4
    }
}
