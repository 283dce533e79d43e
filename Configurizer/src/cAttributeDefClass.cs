using System;
using System.Globalization;
using System.Runtime.InteropServices;
using System.Xml.Linq;
using static Configurizer.CFZROutputAttributeInclusionFlag;

namespace Configurizer
{
    public partial class cAttributeDefClass
    {
        /// <summary>
        /// The .NET type of each CFZRDataTypeEnum value, in its order.
        /// </summary>
        internal static readonly Type[] Types = { typeof(string), typeof(double), typeof(DateTime), typeof(bool) };

        private readonly XElement mElement;
        private readonly cAttributeDefsClass mParent;
        private readonly object mDefault;
        private readonly string mCondition;
        private readonly bool mHidden;
        private readonly cValidationClass mValidation;
        private bool mNeeded, mRaised;
        internal bool Answered, InError;
        internal object Value = DBNull.Value;

        internal cAttributeDefClass(XElement element, cAttributeDefsClass parent)
        {
            mElement = element;
            mParent = parent;
            Name = (string)element.Attribute("Name");
            InputPrompt = (string)element.Attribute("Prompt");
            DataType = (CFZRDataTypeEnum)Enum.Parse(typeof(CFZRDataTypeEnum), "cfzrAtt" + ((string)element.Attribute("DataType") ?? "Text"));
            InputRequired = (bool?)element.Attribute("Required") ?? false;
            mHidden = (bool?)element.Attribute("Hidden") ?? false;
            mCondition = (string)element.Attribute("Condition");
            mDefault = Parse((string)element.Attribute("Default"));
            if (element.Element("Validation") != null) mValidation = new cValidationClass(element.Element("Validation"), this);
            if (element.Attribute("Value") != null)
            {
                Value = Parse((string)element.Attribute("Value"));
                Answered = true;
            }
        }

        [DispId(1610809344)]
        public virtual string Name { get; }

        [DispId(1610809345)]
        public virtual string InputPrompt { get; }

        [DispId(1610809346)]
        public virtual CFZRDataTypeEnum DataType { get; }

        [DispId(1610809347)]
        public virtual bool HasDefault => mDefault != null;

        [DispId(1610809348)]
        public virtual bool InputRequired { get; }

        [DispId(1610809349)]
        public virtual cValidation CurrentValidation => mValidation;

        [DispId(1610809350)]
        public virtual cAttributeDefs ParentAttributeDefs => mParent;

        internal cControllerClass Controller => mParent.Owner.Controller;

        public virtual partial string FullName(bool IncludeKeys)
        {
            return mParent.Owner.FullName(IncludeKeys) + "." + Name;
        }

        /// <summary>
        /// Converts the input to the data type and checks it; Nothing when it is stored, else why not.
        /// A blank input is no value, refused where one is required.
        /// </summary>
        public virtual partial string AcceptInput(object varInput)
        {
            object value = DBNull.Value;
            if (Convert.ToString(varInput).Trim().Length == 0)
            {
                if (InputRequired) return "A value is required.";
            }
            else
            {
                try
                {
                    value = Convert.ChangeType(varInput, Types[(int)DataType]);
                }
                catch (Exception)
                {
                    return "'" + varInput + "' is not a valid " + DataType.ToString().Substring("cfzrAtt".Length) + ".";
                }
                string refusal = mValidation?.Check(value);
                if (refusal != null) return refusal;
            }
            Value = value;
            Answered = true;
            return null;
        }

        public virtual partial object CurrentValue()
        {
            return Value != DBNull.Value ? Value : mDefault ?? DBNull.Value;
        }

        /// <summary>
        /// Text in the invariant culture, as item files hold it, in this attribute's data type.
        /// </summary>
        internal object Parse(string text)
        {
            return text == null ? null : Convert.ChangeType(text, Types[(int)DataType], CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// What the attribute is for the output: in error, not needed, hidden, pending or processed.
        /// </summary>
        internal CFZROutputAttributeInclusionFlag Kind =>
            InError ? cfzrIncludeAttributesWithErrors
            : !mNeeded ? cfzrIncludeAttributesNotNeeded
            : mHidden ? cfzrIncludeAttributesHidden
            : !Answered ? cfzrIncludeAttributesPendingValue
            : cfzrIncludeAttributesProcessed;

        /// <summary>
        /// A needed attribute with no value takes a default that AcceptInput accepts; else, unless
        /// hidden, it needs an input.
        /// </summary>
        internal void Process(bool itemNeeded)
        {
            mNeeded = itemNeeded && Controller.Holds(mCondition, ref InError, FullName()) == true;
            if (!mNeeded || Answered || (mDefault != null && AcceptInput(mDefault) == null) || mHidden) return;
            if (!mRaised)
            {
                mRaised = true;
                Controller.OnInputNeeded(this);
            }
            if (!Answered) Controller.Pending.Add(this);
        }

        /// <summary>
        /// Puts the value on the attribute's element, as a saved item file holds it.
        /// </summary>
        internal void Save()
        {
            mElement.SetAttributeValue("Value", Value == DBNull.Value ? null : Convert.ToString(Value, CultureInfo.InvariantCulture));
        }
    }
}
