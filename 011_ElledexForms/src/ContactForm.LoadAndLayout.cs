using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using DevExpress.XtraLayout;
using DevExpress.XtraSplashScreen;
using Elledex.Core;
using PGK.Extensions;

namespace Elledex.Forms
{
    public partial class ContactForm
    {
        /// <summary>The task lists of the contact and of its company show their tasks (ApplyTaskFilters).</summary>
        public void SetTaskFilter() => ApplyTaskFilters();

        /// <summary>
        /// Sets the form up for its contact when it loads: the master data of the lookups, the address and
        /// index fields, read-only fields and group borders, the dock panels, the task lists, the menus for
        /// new items and for moving the contact.
        /// </summary>
        private void InitForm()
        {
            LadeCbos();
            // The "file as" list and the window's title from the contact's own filing name.
            FillFileAsComboxEdit();
            LadeAdrFields();
            LadeIndex();
            CheckCompanyName();
            SetReadOnlyAndBorderColor();
            HideControls();
            CheckDockPanels();
            if (ContactItem.EntryID.IsEmpty())
                HideTaskPanels();
            else
                SetTaskFilter();
            LoadNewItemController();
            LoadMoveContact();
            ScheduleFormBoundsCheck();
        }

        /// <summary>Once the form shows: the attachments and the creation date from the history.</summary>
        private Task LoadAdditionalInformationAsync()
        {
            this.RunInUIThread(new Action(() =>
            {
                LadeAttachments();
                SetOICreationDateFromHistory();
            }));
            return Task.CompletedTask;
        }

        /// <summary>The letter title lists offer the contact's letter titles after they were built anew.</summary>
        private void LoadCboLetter()
        {
            AddLetterTitle(ContactItem.LetterTitle);
            AddLetterTitle(ContactItem.LetterTitle2);
            AddLetterTitle(ContactItem.LetterTitle3);
        }

        /// <summary>A message of the contact's move, in the wait form.</summary>
        private void SetMessage(string message) => SplashScreenManager.Default?.SetWaitFormDescription(message);

        /// <summary>The progress of the contact's move, in the wait form's caption.</summary>
        private string ProgressString
        {
            set => SplashScreenManager.Default?.SetWaitFormCaption("Kontakt wird verschoben... " + value);
        }

        static readonly Regex borderColorRule = new Regex("BorderColor=(?'color'#?\\w+)");

        /// <summary>A layout group whose tooltip holds a "BorderColor=&lt;color&gt;" rule.</summary>
        private bool HasBorderColorTooltip(LayoutControlGroup group) =>
            group.OptionsToolTip.ToolTip.IsNotEmpty() && borderColorRule.IsMatch(group.OptionsToolTip.ToolTip);

        /// <summary>The group's border gets the rule's color (a name or #RRGGBB); the rule leaves the tooltip.</summary>
        private void ApplyBorderColorTooltip(LayoutControlGroup group)
        {
            var match = borderColorRule.Match(group.OptionsToolTip.ToolTip);
            var color = match.Groups["color"].Value;
            group.AppearanceGroup.BorderColor = color.StartsWith("#") ? System.Drawing.ColorTranslator.FromHtml(color) : System.Drawing.Color.FromName(color);
            group.AppearanceGroup.Options.UseBorderColor = true;
            group.OptionsToolTip.ToolTip = group.OptionsToolTip.ToolTip.Replace(match.Value, "").Trim();
        }
    }
}

namespace Elledex.Forms
{
    public partial class ContactForm
    {
        /// <summary>Puts a layout item into a cell (column, row) of a table-laid group.</summary>
        private delegate void ItemPlacer<TItem, TColumn, TRow>(TItem item, TColumn column, TRow row);

        /// <summary>The address group that UpdateLayoutControlGroupAddress lays out as a table.</summary>
        private sealed class AddressLayoutScope
        {
            public LayoutControlGroup Group;

            public void PositionColumn(BaseLayoutItem item, int column, int row)
            {
                item.OptionsTableLayoutItem.ColumnIndex = column;
                item.OptionsTableLayoutItem.RowIndex = row;
            }
        }
    }
}
