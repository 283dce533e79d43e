/*
 * Enumerates its Items list of values, which must be assigned first, as cValidationClass does when
 * it creates one.
 */
using System.Collections;
using System.Collections.Generic;

namespace Configurizer
{
    public partial class cListOfValuesClass
    {
        internal List<object> Items;

        public virtual partial IEnumerator GetEnumerator() => Items.GetEnumerator();
    }
}
