using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using ADODB;
using static Configurizer.CFZROutputAttributeInclusionFlag;
using static Configurizer.CFZROutputItemInclusionFlag;

namespace Configurizer
{
    public partial class cItemDefClass
    {
        internal readonly XElement Element;
        internal readonly cControllerClass Controller;
        private readonly cItemDefClass mParent;
        private readonly string mName, mKey, mCondition;
        private readonly cAttributeDefsClass mAttributes;
        private readonly List<cItemDefClass> mParts;
        private bool mNeeded, mInError;

        /// <summary>
        /// An item, or a part under its parent, from an Item or Part element of an item file.
        /// </summary>
        internal cItemDefClass(XElement element, cItemDefClass parent, cControllerClass controller)
        {
            Element = element;
            Controller = controller;
            mParent = parent;
            mName = (string)element.Attribute("Name");
            mKey = (string)element.Attribute("Key");
            mCondition = (string)element.Attribute("Condition");
            mAttributes = new cAttributeDefsClass { Owner = this };
            mAttributes.Items = element.Elements("Attribute").Select(a => new cAttributeDefClass(a, mAttributes)).ToList();
            mParts = element.Elements("Part").Select(p => new cItemDefClass(p, this, controller)).ToList();
        }

        public virtual partial string FullName(bool IncludeKeys)
        {
            return (mParent == null ? "" : mParent.FullName(IncludeKeys) + ".") + mName
                + (IncludeKeys && !string.IsNullOrEmpty(mKey) ? "[" + mKey + "]" : "");
        }

        public virtual partial cItemDef RootItemDef()
        {
            return mParent == null ? this : mParent.RootItemDef();
        }

        /// <summary>
        /// A row (Item, Attribute, Value) per attribute of this item and its parts: by default the
        /// processed ones, with each kind that the flags name added.
        /// </summary>
        public virtual partial Recordset OutputRecordset(CFZROutputItemInclusionFlag ItemInclusionFlags, CFZROutputAttributeInclusionFlag AttributeInclusionFlags, bool UseHierarchy, bool ReadOnly, bool AllStringFields)
        {
            var rs = new Recordset();
            rs.Fields.Append("Item", DataTypeEnum.adVarWChar, 255);
            rs.Fields.Append("Attribute", DataTypeEnum.adVarWChar, 255);
            rs.Fields.Append("Value", AllStringFields ? DataTypeEnum.adVarWChar : DataTypeEnum.adVariant, 255);
            rs.Open();
            foreach (cItemDefClass item in Tree().Where(i => i.Kind == cfzrIncludeItemsProcessed || (ItemInclusionFlags & i.Kind) != 0))
            {
                foreach (cAttributeDefClass a in item.mAttributes.Items.Where(a => a.Kind == cfzrIncludeAttributesProcessed || (AttributeInclusionFlags & a.Kind) != 0))
                {
                    rs.AddNew();
                    rs.Fields["Item"].Value = UseHierarchy ? item.FullName() : item.mName;
                    rs.Fields["Attribute"].Value = a.Name;
                    rs.Fields["Value"].Value = AllStringFields ? Convert.ToString(a.Value) : a.Value;
                    rs.Update();
                }
            }
            rs.MoveFirst();
            return ReadOnly ? rs.Clone(LockTypeEnum.adLockReadOnly) : rs;
        }

        /// <summary>
        /// What the item is for the output: in error, not needed, with pending attributes or processed.
        /// </summary>
        private CFZROutputItemInclusionFlag Kind =>
            mInError ? cfzrIncludeItemsWithErrors
            : !mNeeded ? cfzrIncludeItemsNotNeeded
            : mAttributes.Items.Any(a => a.Kind == cfzrIncludeAttributesPendingValue) ? cfzrIncludeItemsPendingAttributes
            : cfzrIncludeItemsProcessed;

        /// <summary>
        /// This item and its parts, in file order.
        /// </summary>
        internal IEnumerable<cItemDefClass> Tree() => new[] { this }.Concat(mParts.SelectMany(p => p.Tree()));

        internal IEnumerable<cAttributeDefClass> AllAttributes() => Tree().SelectMany(i => i.mAttributes.Items);

        /// <summary>
        /// A part is needed when its parent is and its condition holds.
        /// </summary>
        internal void Process(bool parentNeeded)
        {
            mNeeded = parentNeeded && Controller.Holds(mCondition, ref mInError, FullName()) == true;
            foreach (cAttributeDefClass a in mAttributes.Items) a.Process(mNeeded);
            foreach (cItemDefClass p in mParts) p.Process(mNeeded);
        }
    }
}
