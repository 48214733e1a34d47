/*
 * Intercepts calls to methods marked with this aspect and decides whether to run the method body,
 * preset a return value or show a message box instead. The decision rests on one static flag set
 * through SetIsAvailable. The constructors fix, for each attribute, whether the call is required,
 * which message to show and which return value to inject.
 */
using System;
using PostSharp.Aspects;
using DevExpress.XtraEditors;

namespace Elledex.Core {
    [PostSharp.Serialization.PSerializable()]
    [PostSharp.Aspects.LinesOfCodeAvoided(8)]
    public sealed class LicenceContactModuleAttribute : MethodInterceptionAspect {
        /// <summary>
        /// Static, so one SetIsAvailable call changes the behaviour of every decorated method at
        /// once.
        /// </summary>
        private static bool _IsAvailable;
        public bool IsAvailable {
            get {
                return _IsAvailable;
            }
        }
        #region GlobalParameter
        public const string StandardMessageText = "Diese Funktion ist nur mit der Vorgangsbearbeitung von Outlook Elledex verfügbar!";
        private string _MessageText;
        public string MessageText {
            get {
                return _MessageText;
            }
        }
        private bool _IsRequired;
        public bool IsRequired {
            get {
                return _IsRequired;
            }
        }
        private object _ReturnValue;
        public object ReturnValue {
            get {
                return _ReturnValue;
            }
        }
        #endregion
        public LicenceContactModuleAttribute(bool isRequired = false, string messageText = null, object methodReturnValue = null) {
            if (messageText.IsNull())
                _MessageText = StandardMessageText;
            else
                _MessageText = messageText;
            // A required attribute never shows a message, even when messageText was supplied.
            if (isRequired)
                _MessageText = string.Empty;
            _IsRequired = isRequired;
            _ReturnValue = methodReturnValue;
        }
        public LicenceContactModuleAttribute(bool isRequired) {
            _MessageText = string.Empty;
            _IsRequired = isRequired;
        }
        /// <summary>
        /// Only this overload trims the text, and an empty argument leaves MessageText unassigned.
        /// </summary>
        public LicenceContactModuleAttribute(string messageText) {
            if (messageText.IsNotEmpty())
                _MessageText = messageText.Trim();
        }

        internal static void SetIsAvailable(bool value) {
            _IsAvailable = value;
        }

        public override void OnInvoke(MethodInterceptionArgs args) {
            // When the flag is false, non-required methods run normally and required ones are
            // skipped. When it is true, required ones run with ReturnValue preset first, and the
            // others only show MessageText.
            if (IsAvailable == false) {
                if (IsRequired == false)
                    base.OnInvoke(args);
            } else {
                if (ReturnValue != null)
                    args.ReturnValue = ReturnValue;
                if (IsRequired)
                    base.OnInvoke(args);
                else if (MessageText.IsNotEmpty())
                    ControlExtension.ShowMsgBox(MessageText);
            }
        }
    }
}
