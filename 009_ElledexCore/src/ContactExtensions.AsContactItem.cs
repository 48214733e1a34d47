/*
 * Turns a persistent XPOContact into a ContactItem by walking its persistent properties through
 * late binding and routing each value, by its property name, to the phone numbers, business
 * address, address fields, index or the contact itself. After the loop the business address is
 * built and chosen as the mailing address. SetContactAPFields fills a second ContactItem from an
 * existing one with the shared company-level data and stamps the creator and creation time.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using Thinktecture.DataObjectModel;
using PostSharp.Patterns.Diagnostics;

using DevExpress.Xpo;
using Elledex.Core.My;
using Elledex.Core.Items;
using Elledex.Core.Items.Properties;
using static Elledex.Core.Items.ContactItem;

namespace Elledex.Core;

public static partial class ContactExtensions
{
    
    /// <summary>
    /// Always returns the new item, even when something throws: a failing property is skipped and
    /// the loop goes on, while a failure outside the loop is passed to Save and the partly filled
    /// item is still returned.
    /// </summary>
    public static ContactItem AsContactItem(this XPOContact xpo)
    {
        // Declared outside the try so the finally block can dispose it, even when GetEnumerator or
        // MoveNext throws.
        IEnumerator propertyEnumerator = null;
        object persistentProperty;
        
        // Created before the outer try so that the return at the end always has an instance to
        // hand back.
        ContactItem contact = new();
        try
        {
            // Edit mode is opened before any SetValue call on the item or its parts.
            contact.BeginEdit();
            try
            {
                propertyEnumerator = xpo.ClassInfo.PersistentProperties.GetEnumerator();
                while (propertyEnumerator.MoveNext())
                {
                    // Items come back as object, so Name and GetValue are reached below through
                    // late binding.
                    persistentProperty = RuntimeHelpers.GetObjectValue(propertyEnumerator.Current);
                    try
                    {
                        object propertyName = NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null);
                        // These seven names are never copied. The match is a binary,
                        // case-sensitive one, and because of the non-short-circuit "|" all seven
                        // comparisons run for every property.
                        if (!(Conversions.ToBoolean(Operators.CompareObjectEqual(propertyName, "Oid", false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(propertyName, "_FolderName", false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(propertyName, "OIContactIDs", false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(propertyName, "VorgangZustaendig", false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(propertyName, "OptimisticLockField", false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(propertyName, "GCRecord", false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(propertyName, "ObjectType", false))))
                        {
                            // The branches are tried in order, so a name holding both "Telephone"
                            // and "Mailing" goes to the phone numbers. Contains is case-sensitive,
                            // and here the field name is passed on unchanged.
                            if (Conversions.ToBoolean(Operators.OrObject(NewLateBinding.LateGet(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null), null, "Contains", ["Telephone"], null, null, null), NewLateBinding.LateGet(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null), null, "Contains", ["Fax"], null, null, null))))
                            {
                                // BeginEdit runs again for each matching property, not once per
                                // part.
                                contact.ContactTelephonePhoneNumbers.BeginEdit();
                                var contactTelephonePhoneNumbers = contact.ContactTelephonePhoneNumbers;
                                string fieldName = Conversions.ToString(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null));
                                string methodName = "GetValue";
                                object[] args = { xpo };
                                // The copy-back flag lets the late binder write a ByRef argument
                                // back into args; if it does, xpo is replaced with that value
                                // converted to XPOContact, so later reads use it.
                                bool[] copyBack = { true };
                                object value = NewLateBinding.LateGet(persistentProperty, null, methodName, args, null, null, copyBack);
                                if (copyBack[0])
                                    xpo = (XPOContact)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(args[0]), typeof(XPOContact));

                                contactTelephonePhoneNumbers.SetValue(fieldName, RuntimeHelpers.GetObjectValue(value));
                            }
                            else if (Conversions.ToBoolean(NewLateBinding.LateGet(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null), null, "Contains", ["Mailing"], null, null, null)))
                            {
                                contact.BusinessAddress.BeginEdit();
                                var businessAddress = contact.BusinessAddress;
                                // The prefix is removed before the value is stored, so a property
                                // named "MailingCity" would be stored on BusinessAddress as
                                // "City".
                                string fieldName = Conversions.ToString(NewLateBinding.LateGet(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null), null, "Replace", ["Mailing", ""], null, null, null));
                                string methodName = "GetValue";
                                object[] args = { xpo };
                                bool[] copyBack = { true };
                                object value = NewLateBinding.LateGet(persistentProperty, null, methodName, args, null, null, copyBack);
                                if (copyBack[0])
                                {
                                    xpo = (XPOContact)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(args[0]), typeof(XPOContact));
                                }

                                businessAddress.SetValue(fieldName, RuntimeHelpers.GetObjectValue(value));
                            }
                            else if (Conversions.ToBoolean(NewLateBinding.LateGet(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null), null, "Contains", ["AdrFeld"], null, null, null)))
                            {
                                contact.AdrFields.BeginEdit();
                                var adrFields = contact.AdrFields;
                                // Only the name is changed: "AdrFeld3" would be stored as
                                // "AdrField3" on AdrFields.
                                string fieldName = Conversions.ToString(NewLateBinding.LateGet(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null), null, "Replace", ["AdrFeld", "AdrField"], null, null, null));
                                string methodName = "GetValue";
                                object[] args = { xpo };
                                bool[] copyBack = { true };
                                object value = NewLateBinding.LateGet(persistentProperty, null, methodName, args, null, null, copyBack);
                                if (copyBack[0])
                                {
                                    xpo = (XPOContact)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(args[0]), typeof(XPOContact));
                                }

                                adrFields.SetValue(fieldName, RuntimeHelpers.GetObjectValue(value));
                            }
                            else if (Conversions.ToBoolean(NewLateBinding.LateGet(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null), null, "Contains", ["Index"], null, null, null)))
                            {
                                // Index fields keep their full property name.
                                contact.Index.BeginEdit();
                                var index = contact.Index;
                                string fieldName = Conversions.ToString(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null));
                                string methodName = "GetValue";
                                object[] args = { xpo };
                                bool[] copyBack = { true };
                                object value = NewLateBinding.LateGet(persistentProperty, null, methodName, args, null, null, copyBack);
                                if (copyBack[0])
                                {
                                    xpo = (XPOContact)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(args[0]), typeof(XPOContact));
                                }

                                index.SetValue(fieldName, RuntimeHelpers.GetObjectValue(value));
                            }
                            else if (Conversions.ToBoolean(Operators.NotObject(NewLateBinding.LateGet(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null), null, "StartsWith", ["UP"], null, null, null))))
                            {
                                string fieldName = Conversions.ToString(NewLateBinding.LateGet(persistentProperty, null, "Name", [], null, null, null));
                                string methodName = "GetValue";
                                object[] args = { xpo };
                                bool[] copyBack = { true };
                                object value = NewLateBinding.LateGet(persistentProperty, null, methodName, args, null, null, copyBack);
                                if (copyBack[0])
                                {
                                    xpo = (XPOContact)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(args[0]), typeof(XPOContact));
                                }

                                contact.SetValue(fieldName, RuntimeHelpers.GetObjectValue(value));
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // A failing read or SetValue is swallowed and the project error is cleared
                        // at once, so that field simply keeps its default.
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                }
            }
            finally
            {
                // Only enumerators that implement IDisposable need disposing.
                if (propertyEnumerator is IDisposable)
                {
                    (propertyEnumerator as IDisposable).Dispose();
                }
            }
            // Runs after the loop so that SetAddress sees every "Mailing…" field already stored on
            // BusinessAddress. The Mailing selection is then set on the property and applied
            // through SetMailingAddress.
            contact.BusinessAddress.SetAddress();
            contact.SelectedMailingAddress = MailingAddressSelection.Mailing;
            contact.SetMailingAddress(MailingAddressSelection.Mailing);
        }
        catch (Exception ex)
        {
            ProjectData.SetProjectError(ex);
            // A failure outside the per-property loop ends the copy early, but the item is still
            // returned with whatever was set so far.
            ex.Save("");
            ProjectData.ClearProjectError();
        }
        return contact;
    }

    /// <summary>
    /// Fills newContact in place from sourceContact and returns the same instance. Name and e-mail
    /// address fields are not among those copied.
    /// </summary>
    public static ContactItem SetContactAPFields(ContactItem newContact, ContactItem sourceContact)
    {
        // Edit mode is opened before the SetAPOutlookInfo calls and the assignments below.
        newContact.BeginEdit();

        (sourceContact.AdrFields, newContact.AdrFields, "AdrField").SetAPOutlookInfo();
        (sourceContact.Index, newContact.Index, "Index").SetAPOutlookInfo();
        (sourceContact.AppointmentInfo, newContact.AppointmentInfo, "Termin").SetAPOutlookInfo();

        newContact.Body = sourceContact.Body;
        // Both calls pass newContact.BusinessAddress. The source's business address is used first
        // and its mailing address second, so the mailing call always runs last.
        sourceContact.BusinessAddress.SetMailingAddress(newContact.BusinessAddress);
        sourceContact.MailingAddress.SetMailingAddress(newContact.BusinessAddress);
        // The selection property is set to Mailing first, then SetMailingAddress is called with
        // the source's own selection, which may differ.
        newContact.SelectedMailingAddress = MailingAddressSelection.Mailing;
        newContact.SetMailingAddress(sourceContact.SelectedMailingAddress);
        newContact.Categories = sourceContact.Categories;
        newContact.CompanyName = sourceContact.CompanyName;
        newContact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber = sourceContact.ContactTelephonePhoneNumbers.BusinessTelephoneNumber;
        newContact.ContactTelephonePhoneNumbers.BusinessFaxNumber = sourceContact.ContactTelephonePhoneNumbers.BusinessFaxNumber;
        newContact.ContactTelephonePhoneNumbers.Business2TelephoneNumber = sourceContact.ContactTelephonePhoneNumbers.Business2TelephoneNumber;
        newContact.ContactTelephonePhoneNumbers.CompanyMainTelephoneNumber = sourceContact.ContactTelephonePhoneNumbers.CompanyMainTelephoneNumber;
        newContact.ContactTelephonePhoneNumbers.PrimaryTelephoneNumber = sourceContact.ContactTelephonePhoneNumbers.PrimaryTelephoneNumber;
        newContact.Department = sourceContact.Department;
        newContact.OfficeLocation = sourceContact.OfficeLocation;
        // The creator and creation time are not copied: they come from the current Common.Benutzer
        // and the local clock at the moment of the call.
        newContact.OICreator = Common.Benutzer;
        newContact.OICreationTime = DateAndTime.Now;
        newContact.OICompanyID = sourceContact.OICompanyID;
        newContact.CustomerID = sourceContact.CustomerID;
        newContact.User1 = sourceContact.User1;
        newContact.User2 = sourceContact.User2;
        newContact.User3 = sourceContact.User3;
        newContact.User4 = sourceContact.User4;
        newContact.UserProperties = sourceContact.UserProperties;
        newContact.WebPage = sourceContact.WebPage;

        // Runs only when the source has a non-empty first e-mail address; otherwise
        // TemplateEmailDomain keeps the value it already had.
        if (sourceContact.Email1Address.IsNotEmpty()) newContact.TemplateEmailDomain = sourceContact.Email1Address.GetAfter("@");
        return newContact;
    }
}
