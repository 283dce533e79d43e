/*
 * Lists the load options for an init script, numbered 0 to 3. The three members after none take
 * their values implicitly, so reordering them changes the numbers COM callers see.
 */
using System;
using System.Runtime.InteropServices;

namespace Configurizer
{
    [Guid("4B5E00CF-3222-4FD9-AFEC-426459D90949")]
    public enum CFZRInitScriptLoadOptionEnum
    {
        cfzrInitScriptOptNone = 0,
        cfzrInitScriptOptReleasedOnly,
        cfzrInitScriptOptPreferReleased,
        cfzrInitScriptOptPreferUnreleased
    }
}
