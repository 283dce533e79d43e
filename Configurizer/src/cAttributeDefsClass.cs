/*
 * Holds one item's attributes. Parent returns the owning item, and enumeration walks Items in list
 * order, so Items must be set before anything enumerates them.
 */
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace Configurizer
{
    public partial class cAttributeDefsClass
    {
        internal cItemDefClass Owner;
        internal List<cAttributeDefClass> Items;

        [DispId(1610809344)]
        public virtual cItemDef Parent => Owner;

        public virtual partial IEnumerator GetEnumerator() => Items.GetEnumerator();
    }
}
