/*
 * Declares the data direction, input as 0 and output as 1, which cfzrOutput takes implicitly.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("4500D73E-E202-4043-BC21-979920F0D47A")]
    public enum CFZRDataDirectionEnum
    {
        cfzrInput = 0,
        cfzrOutput
    }
}
