/*
 * Lists the attribute data types text, number, date and boolean, numbered 0 to 3 in the order they
 * are declared.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("04ACC987-B30E-4E0E-B44F-DB3E12EEA396")]
    public enum CFZRDataTypeEnum
    {
        cfzrAttText = 0,
        cfzrAttNumber,
        cfzrAttDate,
        cfzrAttBoolean
    }
}
