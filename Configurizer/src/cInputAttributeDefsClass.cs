/*
 * Exposes a list of cAttributeDefClass through Count and enumeration. Items has no initializer, so
 * it must be assigned before either of them is used.
 */
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace Configurizer
{
    public partial class cInputAttributeDefsClass
    {
        internal List<cAttributeDefClass> Items;

        [DispId(1610809344)]
        public virtual int Count => Items.Count;

        public virtual partial IEnumerator GetEnumerator() => Items.GetEnumerator();
    }
}
