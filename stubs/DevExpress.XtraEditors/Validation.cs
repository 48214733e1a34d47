// Stand-in for DevExpress.XtraEditors (DevExpress's WinForms editors): the validation provider, which
// checks the rules set on editors and shows the failing ones with a Windows Forms error provider, and
// the tab control (DevExpress.XtraTab) as Windows Forms tabs, and the splash manager's further calls.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace DevExpress.XtraEditors.DXErrorProvider
{
    public enum ValidationMode { Default, Auto, Manual }
    public enum ErrorType { None, Default, Information, Warning, Critical, User1 }
    public enum ConditionOperator { None, Equals, NotEquals, Between, NotBetween, Less, Greater, GreaterOrEqual, LessOrEqual, BeginsWith, EndsWith, Contains, NotContains, Like, NotLike, IsBlank, IsNotBlank, AnyOf, NotAnyOf }

    /// <summary>A rule an editor's value must meet.</summary>
    public abstract class ValidationRuleBase
    {
        public string ErrorText { get; set; } = "";
        public ErrorType ErrorType { get; set; } = ErrorType.Default;
        public bool CaseSensitive { get; set; }
        public abstract bool Validate(Control control, object value);
    }

    public partial class ValidationRule : ValidationRuleBase
    {
        public override bool Validate(Control control, object value) => true;
    }

    /// <summary>A rule by condition: IsNotBlank, Equals, Contains …</summary>
    public class ConditionValidationRule : ValidationRule
    {
        public ConditionValidationRule() { }
        public ConditionValidationRule(string ruleName, ConditionOperator conditionOperator) { ConditionOperator = conditionOperator; }
        public ConditionValidationRule(string ruleName, ConditionOperator conditionOperator, object value1) : this(ruleName, conditionOperator) { Value1 = value1; }
        public ConditionOperator ConditionOperator { get; set; }
        public object Value1 { get; set; }
        public object Value2 { get; set; }

        public override bool Validate(Control control, object value)
        {
            var text = Convert.ToString(value) ?? "";
            var v1 = Convert.ToString(Value1) ?? "";
            var cmp = CaseSensitive ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            switch (ConditionOperator)
            {
                case ConditionOperator.IsNotBlank: return text.Trim() != "";
                case ConditionOperator.IsBlank: return text.Trim() == "";
                case ConditionOperator.Equals: return string.Equals(text, v1, cmp);
                case ConditionOperator.NotEquals: return !string.Equals(text, v1, cmp);
                case ConditionOperator.Contains: return text.IndexOf(v1, cmp) >= 0;
                case ConditionOperator.NotContains: return text.IndexOf(v1, cmp) < 0;
                case ConditionOperator.BeginsWith: return text.StartsWith(v1, cmp);
                case ConditionOperator.EndsWith: return text.EndsWith(v1, cmp);
                // Operators without a case here, such as Between, Less, Greater, Like and AnyOf,
                // always pass in this stub, unlike DevExpress, which checks them.
                default: return true;
            }
        }
    }

    /// <summary>Checks the rules set on controls; Validate marks the controls whose value breaks its rule.</summary>
    public class DXValidationProvider : Component, ISupportInitialize
    {
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
        readonly Dictionary<Control, ValidationRuleBase> rules = new Dictionary<Control, ValidationRuleBase>();
        readonly ErrorProvider errors = new ErrorProvider();
        readonly List<Control> invalid = new List<Control>();
        public DXValidationProvider() { }
        public DXValidationProvider(IContainer container) { container?.Add(this); }
        /// <summary>
        /// The mode is only stored in this stub: Auto does not validate an editor when it loses
        /// focus, as it does in DevExpress.
        /// </summary>
        public ValidationMode ValidationMode { get; set; }
        public bool ValidateHiddenControls { get; set; } = true;
        public void SetValidationRule(Control control, ValidationRuleBase rule) { if (rule == null) rules.Remove(control); else rules[control] = rule; }
        public ValidationRuleBase GetValidationRule(Control control) => rules.TryGetValue(control, out var r) ? r : null;
        public IList<Control> GetInvalidControls() => invalid.ToList();

        public bool Validate()
        {
            invalid.Clear();
            foreach (var pair in rules)
                if (!Validate(pair.Key)) invalid.Add(pair.Key);
            return invalid.Count == 0;
        }

        public bool Validate(Control control)
        {
            if (!rules.TryGetValue(control, out var rule)) return true;
            if (!ValidateHiddenControls && !control.Visible) return true;
            var value = control is BaseEdit edit ? edit.EditValue : control.Text;
            var ok = rule.Validate(control, value);
            errors.SetError(control, ok ? "" : rule.ErrorText);
            return ok;
        }

        public void RemoveControlError(Control control) { errors.SetError(control, ""); invalid.Remove(control); }
    }

    public class DXErrorProvider : Component
    {
        readonly ErrorProvider errors = new ErrorProvider();
        public DXErrorProvider() { }
        public DXErrorProvider(IContainer container) { container?.Add(this); }
        public ContainerControl ContainerControl { get => errors.ContainerControl; set => errors.ContainerControl = value; }
        public void SetError(Control control, string text) => errors.SetError(control, text);
        /// <summary>
        /// The error type is ignored in this stub, so every type shows the same icon, unlike
        /// DevExpress, which picks the icon by type.
        /// </summary>
        public void SetError(Control control, string text, ErrorType type) => errors.SetError(control, text);
        public string GetError(Control control) => errors.GetError(control);
        public void ClearErrors() => errors.Clear();
        /// <summary>
        /// HasErrors is always false in this stub, unlike DevExpress, where it is true while any
        /// control has an error set.
        /// </summary>
        public bool HasErrors { get; }
    }
}

namespace DevExpress.XtraTab
{
    public class XtraTabControl : TabControl
    {
        public XtraTabPage SelectedTabPage { get => SelectedTab as XtraTabPage; set => SelectedTab = value; }
        public new XtraTabPageCollection TabPages { get; }
        public XtraTabControl() { TabPages = new XtraTabPageCollection(base.TabPages); }
        /// <summary>
        /// The setting is only stored in this stub; the tab headers stay shown, unlike DevExpress,
        /// where False hides them.
        /// </summary>
        public DevExpress.Utils.DefaultBoolean ShowTabHeader { get; set; }
        public event TabPageChangedEventHandler SelectedPageChanged;
        /// <summary>
        /// PrevPage is always null in this stub, unlike DevExpress, which passes the page that was
        /// selected before.
        /// </summary>
        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); SelectedPageChanged?.Invoke(this, new TabPageChangedEventArgs(null, SelectedTabPage)); }
    }

    public class XtraTabPage : TabPage
    {
        /// <summary>
        /// PageVisible is only stored in this stub, so false leaves the tab shown, unlike
        /// DevExpress, where it hides the page.
        /// </summary>
        public bool PageVisible { get; set; } = true;
    }

    public class XtraTabPageCollection : IEnumerable<XtraTabPage>
    {
        readonly TabControl.TabPageCollection pages;
        internal XtraTabPageCollection(TabControl.TabPageCollection pages) { this.pages = pages; }
        public int Count => pages.Count;
        public XtraTabPage this[int index] => (XtraTabPage)pages[index];
        public void Add(XtraTabPage page) => pages.Add(page);
        public XtraTabPage Add(string text) { var p = new XtraTabPage { Text = text }; pages.Add(p); return p; }
        public void AddRange(XtraTabPage[] list) => pages.AddRange(list);
        public void Remove(XtraTabPage page) => pages.Remove(page);
        public void Clear() => pages.Clear();
        public IEnumerator<XtraTabPage> GetEnumerator() => pages.Cast<XtraTabPage>().GetEnumerator();
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class TabPageChangedEventArgs : EventArgs
    {
        public TabPageChangedEventArgs(XtraTabPage prevPage, XtraTabPage page) { PrevPage = prevPage; Page = page; }
        public XtraTabPage PrevPage { get; }
        public XtraTabPage Page { get; }
    }
    public delegate void TabPageChangedEventHandler(object sender, TabPageChangedEventArgs e);
}

namespace DevExpress.XtraEditors.Design
{
    using System.ComponentModel.Design;

    /// <summary>The dialog that edits a condition's expression: the expression as text, OK or cancel.</summary>
    public class ConditionExpressionEditorForm : XtraForm
    {
        readonly TextBox text = new TextBox { Dock = DockStyle.Fill, Multiline = true };
        public ConditionExpressionEditorForm(object contextInstance, IDesignerHost designerHost)
        {
            Text = "Ausdruck";
            Size = new System.Drawing.Size(420, 220);
            var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Right };
            var cancel = new Button { Text = "Abbrechen", DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
            var bar = new Panel { Dock = DockStyle.Bottom, Height = 28 };
            bar.Controls.Add(ok);
            bar.Controls.Add(cancel);
            Controls.Add(text);
            Controls.Add(bar);
            AcceptButton = ok;
            CancelButton = cancel;
            text.Text = contextInstance == null ? "" : System.Convert.ToString(TypeDescriptor.GetProperties(contextInstance)["Expression"]?.GetValue(contextInstance)) ?? "";
        }
        public string Expression => text.Text;
    }
}

namespace DevExpress.XtraSplashScreen
{
    using System;

    public partial class SplashScreenManager
    {
        /// <summary>The type of the form shown now.</summary>
        public TypeInfo ActiveSplashFormTypeInfo => form == null ? null : new TypeInfo(form);
        public void CloseWaitForm() => CloseForm(false);
        public static void ShowForm(Type splashFormType, bool useFadeIn, bool useFadeOut) => ShowForm(null, splashFormType, useFadeIn, useFadeOut);
    }
}

namespace DevExpress.XtraWaitForm
{
    /// <summary>Where a wait form stays on top: over its parent or over all windows.</summary>
    public enum ShowFormOnTopMode { Default, AboveParent, AboveAll }
}
