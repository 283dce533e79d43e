/*
 * Reads one attribute's validation from an element and checks values against it. The constructor
 * picks the method from the element's Method attribute, parses the list values, Min and Max with
 * the attribute's own Parse, and keeps the rule and message text. Check then tests a value by list
 * membership, by range, or by asking the controller whether the rule holds.
 */
using System;
using System.Collections;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;
using static Configurizer.CFZRValidationMethodEnum;

namespace Configurizer
{
    /// <summary>
    /// An attribute's validation: a list of values, a range Min to Max, or a rule.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("C4E9A273-1D58-4B6F-8E02-7A3B5F9D1C60")]
    public class cValidationClass : _cValidation, cValidation
    {
        private readonly cAttributeDefClass mAttributeDef;
        private readonly cListOfValuesClass mLOV;
        private readonly object mMin, mMax;
        private readonly string mRule, mMessage;

        internal cValidationClass(XElement element, cAttributeDefClass attributeDef)
        {
            mAttributeDef = attributeDef;
            // Method="Range" becomes cfzrValidateByRange, and a name with no matching enum member
            // makes Enum.Parse throw.
            Method = (CFZRValidationMethodEnum)Enum.Parse(typeof(CFZRValidationMethodEnum), "cfzrValidateBy" + (string)element.Attribute("Method"));
            // Only the LOV method builds a list, so LOV is null for the others. The entries are
            // parsed with the attribute's Parse so that Contains compares them by Equals in that
            // form.
            if (Method == cfzrValidateByLOV) mLOV = new cListOfValuesClass { Items = element.Elements("Value").Select(v => attributeDef.Parse(v.Value)).ToList() };
            // Min and Max are parsed for every method, but only the range check reads them.
            mMin = attributeDef.Parse((string)element.Attribute("Min"));
            mMax = attributeDef.Parse((string)element.Attribute("Max"));
            mRule = (string)element.Attribute("Rule");
            mMessage = (string)element.Attribute("Message");
        }

        [DispId(1610809344)]
        public virtual CFZRValidationMethodEnum Method { get; }

        [DispId(1610809345)]
        public virtual cListOfValues LOV => mLOV;

        /// <summary>
        /// Nothing when the value passes, else why not. A rule that cannot be evaluated lets it pass
        /// and puts the attribute in error.
        /// </summary>
        internal string Check(object value)
        {
            switch (Method)
            {
                case cfzrValidateByLOV:
                    return mLOV.Items.Contains(value) ? null : "'" + value + "' is not one of: " + string.Join(", ", mLOV.Items) + ".";
                case cfzrValidateByRange:
                    // Both bounds are inclusive: with Min 1 and Max 10, both 1 and 10 pass, while
                    // 11 gives "11 is outside the range 1 to 10.".
                    return Comparer.Default.Compare(value, mMin) >= 0 && Comparer.Default.Compare(value, mMax) <= 0 ? null : value + " is outside the range " + mMin + " to " + mMax + ".";
                default:
                    // Any method other than LOV and Range goes to the rule. Only a result equal to
                    // false fails the value, and then mMessage takes the place of the generic
                    // text. InError is passed by ref so that the controller writes straight into
                    // the attribute's field.
                    return mAttributeDef.Controller.Holds(mRule, ref mAttributeDef.InError, mAttributeDef.FullName(), mAttributeDef, value) == false
                        ? mMessage ?? "The rule " + mRule + " does not hold." : null;
            }
        }
    }
}
