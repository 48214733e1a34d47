using PGK.Extensions;
using System;
using Elledex.Core;
namespace Elledex.Forms;

public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
{

    private void FirstNameTextEdit_Validated(object sender, EventArgs e)
    {
        if (!IsActivityContact)
        {
            if (CheckIfLetterPropertiesOverwrite())
            {

                // Set the letter properties to the Contact form
                ContactItem.SetLetterProperties(true);
            }

            // See if the FileAs field is empty
            if (FileAsComboxEdit.Text.IsEmpty())
            {

                // Set the FileAs field by default with the First Name
                FileAsComboxEdit.Text = FirstNameTextEdit.Text;
                FileAsAddItems();
            }
            if (!doNotSetTitle)
            {
                ContactExtensions.SetTitleFromIndex(ContactItem);
            }
        }
    }

    private void LastNameTextEdit_Validated(object sender, EventArgs e)
    {
        if (!IsActivityContact)
        {
            if (CheckIfLetterPropertiesOverwrite())
            {

                // Set the letter properties to the Contact form
                ContactItem.SetLetterProperties(true);
            }
            FileAsAddItems();
        }
    }

    private void CompanyNameTextEdit_Validated(object sender, EventArgs e)
    {
        if (!IsActivityContact)
        {
            if (CheckIfLetterPropertiesOverwrite())
            {

                // Set the letter properties to the contact form
                ContactItem.SetLetterProperties(true);
            }
            FileAsAddItems();
        }
    }

    private void TitleComboBoxEdit_Validated(object sender, EventArgs e)
    {
        if (CheckIfLetterPropertiesOverwrite())
        {
            ContactItem.SetLetterProperties(true);
        }
    }
}
