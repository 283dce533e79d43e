/*
 * Keeps the errors in one Items list, created with the object and never replaced. Count and the
 * enumerator read that list, and Clear empties it in place.
 */
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace Configurizer
{
    public partial class cErrorsClass
    {
        internal readonly List<cErrorClass> Items = new List<cErrorClass>();

        [DispId(1610809344)]
        public virtual int Count => Items.Count;

        public virtual partial IEnumerator GetEnumerator() => Items.GetEnumerator();

        public virtual partial void Clear() => Items.Clear();
    }
}
