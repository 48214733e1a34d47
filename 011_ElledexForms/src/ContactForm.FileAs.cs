/*
 * Keeps the contact form's file-as combo box filled with candidate display names and in step with
 * the contact. The first selection change fills the list from the stored file-as and from name and
 * company combinations, then SetFileAs runs. FileAsAddItem drops empty text and text containing
 * "()", turns multi-line text into one line through ConvertFileAs, and skips duplicates. Activity
 * contacts get no candidates.
 */
using PGK.Extensions;
using System;
using Elledex.Core;
using Elledex.Core.Items;

namespace Elledex.Forms;

public partial class ContactForm : DevExpress.XtraBars.Ribbon.RibbonForm, IValidateChildrenWorkaround
{
    private void FileAsComboxEdit_SelectedIndexChanged(object sender, EventArgs e)
	{
		// cboFilled is set only after a fill succeeds, so a fill that throws is retried on the
		// next change.
		if (!cboFilled)
		{
			FillFileAsComboxEdit();
		}
		SetFileAs();
	}

	private void FileAsAddItem(string txt)
	{
		if (txt.IsNotEmpty() && !txt.Contains("()"))
		{
			if (txt.ContainsAny(new string[] { "\r\n", "\n", "\r" }))
			{
				txt = ContactItem.ConvertFileAs(txt);
			}
			if (!FileAsComboxEdit.Properties.Items.Contains(txt))
			{
				FileAsComboxEdit.Properties.Items.Add(txt);
				// For an unsaved contact each new item becomes the shown text, so the last new
				// candidate added wins.
				if (!ContactItem.IsSaved)
				{
					FileAsComboxEdit.Text = txt;
				}
			}
		}
	}

	private void FileAsComboxEdit_Validated(object sender, EventArgs e)
	{
		// tmpFileAs keeps the typed value, so FileAsAddItems replaces the text only when this is
		// blank.
		tmpFileAs = FileAsComboxEdit.Text;
		SetFileAs();
	}

	private void FillFileAsComboxEdit()
	{
		try
		{
			if (IsActivityContact)
			{
				return;
			}
			tmpFileAs = ContactItem.ConvertFileAs(ContactItem.FileAs);
			FileAsAddItem(ContactItem.ConvertFileAs(ContactItem.FileAs));
			FileAsAddItem(ContactItem.GetCompanyAndLastFirstName());
			FileAsAddItem(ContactItem.GetLastFirstName());
			string fileAs = ContactItem.FileAs;
			bool isMultiLine = fileAs != null && fileAs.ContainsAny(new string[] { "\r\n", "\n", "\r" });
			if (isMultiLine)
			{
				FileAsComboxEdit.Text = ContactItem.ConvertFileAs(ContactItem.FileAs);
			}
			else
			{
				FileAsComboxEdit.Text = ContactItem.FileAs;
			}
			cboFilled = true;
		}
		catch (Exception ex)
		{
			Common.ShowError(ex, true, "");
		}
	}

	private void FileAsAddItems()
	{
		if (IsActivityContact)
		{
			return;
		}
		string lastFirstName = ContactItem.GetLastFirstName();
		// Non-short-circuit & evaluates both operands; with neither a name nor a company, none of
		// the three branches runs.
		if (lastFirstName.IsEmpty() & CompanyNameTextEdit.Text.IsNotEmpty())
		{
			FileAsAddItem(CompanyNameTextEdit.Text);
		}
		if (lastFirstName.IsNotEmpty() & CompanyNameTextEdit.Text.IsEmpty())
		{
			FileAsAddItem(lastFirstName);
		}
		if (lastFirstName.IsNotEmpty() & CompanyNameTextEdit.Text.IsNotEmpty())
		{
			FileAsAddItem(ContactItem.GetLastFirstNameAndCompanyName());
			FileAsAddItem(ContactItem.GetCompanyAndLastFirstName());
		}
		FileAsAddItem(ContactItem.GetFileAs());
		if (tmpFileAs.IsEmptyOrWhiteSpace())
		{
			string fileAs = ContactItem.GetFileAs();
			bool isMultiLine = fileAs != null && fileAs.ContainsAny(new string[] { "\r\n", "\n", "\r" });
			if (isMultiLine)
			{
				FileAsComboxEdit.Text = ContactItem.ConvertFileAs(fileAs);
			}
			else
			{
				FileAsComboxEdit.Text = fileAs;
			}
		}
	}
}
