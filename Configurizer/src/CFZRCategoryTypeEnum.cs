/*
 * Declares the two category kinds, item (0) and part (1), exposed to COM under a fixed GUID.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("E6634851-C168-40F4-B69E-860F20BA1F11")]
    public enum CFZRCategoryTypeEnum
    {
        cfzrCatTypeItem = 0,
        cfzrCatTypePart = 1
    }
}
