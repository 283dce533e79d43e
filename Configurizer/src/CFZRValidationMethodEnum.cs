/*
 * Lists how a value is validated: by LOV, by range or by rule, numbered 1 to 3. No member is 0, so
 * a default-initialised field holds an unnamed value.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("33B0AB05-4A62-4DE0-88A3-83AE21B175EF")]
    public enum CFZRValidationMethodEnum
    {
        cfzrValidateByLOV = 1,
        cfzrValidateByRange,
        cfzrValidateByRule
    }
}
