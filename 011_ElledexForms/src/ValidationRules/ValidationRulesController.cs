/*
 * Builds DevExpress validation rules for editors through static factory methods, and defines three
 * custom rule types that those factories return for range, minimum-value and text-length checks.
 * Each factory sets the error type, the error text and the limits. When the caller passes no text,
 * the factory falls back to a shared resource message; the numeric and length factories add a
 * hint, built with FormatWith, that names the limits. The custom rules keep their limits in plain
 * properties and do all their checking in Validate, which receives the edited value. The numeric
 * rules let null pass and treat input that cannot be converted as 0, while the length rule rejects
 * null.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors.DXErrorProvider;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;
using PGK.Extensions;

namespace Elledex.Forms.ValidationRules
{
    public class ValidationRulesController
    {
        [Log]
        public ValidationRulesController()
        {
        }

        [Log]
        public static ConditionValidationRule GetValidationRuleNone()
        {
            // Only the operator is set, so this rule has no error type or error text of its own.
            var validationRule = new ConditionValidationRule();
            validationRule.ConditionOperator = ConditionOperator.None;
            return validationRule;
        }

        [Log]
        public static ConditionValidationRule GetValidationRuleNotEmpty(string text = "")
        {
            // Null, empty and whitespace-only text all fall back to the resource message, so
            // callers can omit the argument or pass blank text.
            if (string.IsNullOrWhiteSpace(text))
                text = My.Resources.Resources.BitteGebenSieEinenWertEin;
            var validationRule = new ConditionValidationRule();
            validationRule.ErrorType = ErrorType.Critical;
            validationRule.ErrorText = text;
            validationRule.ConditionOperator = ConditionOperator.IsNotBlank;
            return validationRule;
        }

        [Log]
        public static CustomValidationRuleBetween GetValidationRuleValueBetween(double minValue, double maxValue, string text = "", bool ignoreNegativeValues = false)
        {
            if (string.IsNullOrWhiteSpace(text))
            {
                // The hint puts the limits into the message, so minValue 1 and maxValue 10 give a
                // second line naming 1 and 10 after the resource message.
                text = My.Resources.Resources.BitteGebenSieEinenWertEin + "\r\n" + "(Der Wert muss zwischen {0} und {1} liegen.)".FormatWith(minValue.DefaultIfNull(0d).ToString(), maxValue.DefaultIfNull(0d).ToString());
            }
            var validationRule = new CustomValidationRuleBetween();
            validationRule.ErrorType = ErrorType.Critical;
            validationRule.ErrorText = text;
            // Value1 is the lower bound and Value2 the upper bound, and Validate passes them in
            // that order to IsBetween.
            validationRule.Value1 = minValue;
            validationRule.Value2 = maxValue;
            // When this is true, Validate tests the absolute value of a negative input against the
            // range as a second chance.
            validationRule.IgnoreNegativeValues = ignoreNegativeValues;
            return validationRule;
        }

        [Log]
        public static CustomValidationRuleGreaterOrEqual GetValidationRuleValueGreaterOrEqualOrEmpty(decimal value, string text = "", bool ignoreNull = true, bool ignoreNegativeValues = false)
        {
            if (string.IsNullOrWhiteSpace(text))
            {
                // The hint shows the decimal limit, so a limit of 5 puts 5 into the appended line.
                text = My.Resources.Resources.BitteGebenSieEinenWertEin + "\r\n" + "(Der Wert muss größer oder gleich {0} sein.)".FormatWith(value.DefaultIfNull(decimal.Zero).ToString());
            }
            var validationRule = new CustomValidationRuleGreaterOrEqual();
            validationRule.ErrorType = ErrorType.Critical;
            validationRule.ErrorText = text;
            // The rule stores its limit as a double, so the decimal is converted here and Validate
            // compares in double arithmetic.
            validationRule.Value1 = Convert.ToDouble(value);
            // The default of true lets a value of 0 pass regardless of the limit, which is what
            // makes the rule accept empty input as the method name suggests.
            validationRule.IgnoreNull = ignoreNull;
            validationRule.IgnoreNegativeValues = ignoreNegativeValues;
            return validationRule;
        }

        [Log]
        public static ConditionValidationRule GetValidationRuleValueNotEmptyString(string text = "")
        {
            if (string.IsNullOrWhiteSpace(text))
                text = My.Resources.Resources.BitteGebenSieEinenWertEin;
            var validationRule = new ConditionValidationRule();
            validationRule.ErrorType = ErrorType.Critical;
            validationRule.ErrorText = text;
            // Unlike GetValidationRuleNotEmpty, which uses IsNotBlank, this rule compares the
            // value with NotLike against Value1.
            validationRule.ConditionOperator = ConditionOperator.NotLike;
            validationRule.Value1 = "";
            return validationRule;
        }

        [Log]
        public static CustomValidationRuleLength GetValidationRuleValueLengthIsBetween(int minLength, int maxLength, string text = "")
        {
            if (string.IsNullOrWhiteSpace(text))
            {
                // For minLength 3 and maxLength 20, the appended line names 3 and 20.
                text = My.Resources.Resources.BitteGebenSieEinenWertEin + "\r\n" + "(Der Wert muss mindestens {0} und höchstens {1} Zeichen haben.)".FormatWith(minLength.DefaultIfNull(0).ToString(), maxLength.DefaultIfNull(0).ToString());
            }
            var validationRule = new CustomValidationRuleLength();
            validationRule.ErrorType = ErrorType.Critical;
            validationRule.ErrorText = text;
            // The limits are character counts, which Validate compares with the length of the
            // value's string form.
            validationRule.Value1 = minLength;
            validationRule.Value2 = maxLength;
            return validationRule;
        }

        /// <summary>
        /// A rule that passes when a numeric value reaches Value1. Two switches widen it:
        /// IgnoreNull accepts zero, and IgnoreNegativeValues checks a negative input by its
        /// magnitude.
        /// </summary>
        public class CustomValidationRuleGreaterOrEqual : ValidationRule
        {
            [Log]
            public CustomValidationRuleGreaterOrEqual()
            {
            }

            private double _Value1;

            public double Value1
            {
                get
                {
                    return _Value1;
                }

                set
                {
                    _Value1 = value;
                }
            }

            private bool _IgnoreNull;

            public bool IgnoreNull
            {
                get
                {
                    return _IgnoreNull;
                }

                set
                {
                    _IgnoreNull = value;
                }
            }

            private bool _IgnoreNegativeValues;

            public bool IgnoreNegativeValues
            {
                get
                {
                    return _IgnoreNegativeValues;
                }

                set
                {
                    _IgnoreNegativeValues = value;
                }
            }

            [Log]
            public override bool Validate(Control control, object value)
            {
                bool Validate;
                // Null counts as valid, so an editor with no value passes this rule whatever
                // Value1 is.
                if (value is null)
                {
                    Validate = true;
                }
                else
                {
                    double d = 0d;
                    try
                    {
                        d = Conversions.ToDouble(value);
                    }
                    catch (Exception)
                    {
                        // nothing
                    }

                    // With IgnoreNull true, a value of 0 passes whatever Value1 is. That includes
                    // input that could not be converted. With IgnoreNull false, 0 must
                    // still reach Value1.
                    if ((IgnoreNull && d == 0d) || d >= Value1)
                    {
                        Validate = true;
                    }
                    else if (IgnoreNegativeValues && d < 0d)
                    {
                        d *= -1d;
                        if (d >= Value1)
                        {
                            Validate = true;
                        }
                        else
                        {
                            Validate = false;
                        }
                    }
                    else
                    {
                        Validate = false;
                    }
                }

                return Validate;
            }
        }

        /// <summary>
        /// A rule that passes when a numeric value lies between Value1 and Value2 as IsBetween
        /// judges it. With IgnoreNegativeValues set, a negative input is checked again by its
        /// magnitude.
        /// </summary>
        public class CustomValidationRuleBetween : ValidationRule
        {
            [Log]
            public CustomValidationRuleBetween()
            {
            }

            private double _Value1;

            public double Value1
            {
                get
                {
                    return _Value1;
                }

                set
                {
                    _Value1 = value;
                }
            }

            private double _Value2;

            public double Value2
            {
                get
                {
                    return _Value2;
                }

                set
                {
                    _Value2 = value;
                }
            }

            private bool _IgnoreNegativeValues;

            public bool IgnoreNegativeValues
            {
                get
                {
                    return _IgnoreNegativeValues;
                }

                set
                {
                    _IgnoreNegativeValues = value;
                }
            }

            [Log]
            public override bool Validate(Control control, object value)
            {
                bool Validate;
                // As in the minimum-value rule, null is accepted before any range check takes
                // place.
                if (value is null)
                {
                    Validate = true;
                }
                else
                {
                    double d = 0d;
                    try
                    {
                        // If the conversion throws, d stays 0, so unconvertible input passes only
                        // when 0 lies in the range.
                        d = Conversions.ToDouble(value);
                    }
                    catch (Exception)
                    {
                        // nothing
                    }

                    if (d.IsBetween(Value1, Value2))
                    {
                        Validate = true;
                    }
                    else if (IgnoreNegativeValues && d < 0d)
                    {
                        d *= -1d;
                        if (d.IsBetween(Value1, Value2))
                        {
                            Validate = true;
                        }
                        else
                        {
                            Validate = false;
                        }
                    }
                    else
                    {
                        Validate = false;
                    }
                }

                return Validate;
            }
        }

        /// <summary>
        /// A rule that checks the character count of the value's string form against Value1 as
        /// minimum and Value2 as maximum, using IsBetween.
        /// </summary>
        public class CustomValidationRuleLength : ValidationRule
        {
            [Log]
            public CustomValidationRuleLength()
            {
            }

            private int _Value1;

            public int Value1
            {
                get
                {
                    return _Value1;
                }

                set
                {
                    _Value1 = value;
                }
            }

            private int _Value2;

            public int Value2
            {
                get
                {
                    return _Value2;
                }

                set
                {
                    _Value2 = value;
                }
            }

            [Log]
            public override bool Validate(Control control, object value)
            {
                bool Validate;
                // Unlike the numeric rules, null fails here. Any other value is measured through
                // ToString, so with limits 3 and 5 the string "abcd" (length 4) passes and a
                // number is measured by its text.
                if (value is null || value.ToString().Length.IsBetween(Value1, Value2) == false)
                {
                    Validate = false;
                }
                else
                {
                    Validate = true;
                }

                return Validate;
            }
        }
    }
}
