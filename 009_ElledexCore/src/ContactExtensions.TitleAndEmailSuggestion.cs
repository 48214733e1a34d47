/*
 * Fills in or suggests contact fields from other contact data. It covers a missing title looked up
 * by first name, a web address taken from the first email's domain, and an email address built
 * from the name and a domain. Each method swallows exceptions, so a failure leaves the title
 * unchanged or yields an empty string.
 */
using System;
using System.Linq;

using Elledex.Core.Items;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {

        public static void SetTitleFromIndex(ContactItem obj)
        {
            // Runs only when the title is blank and a first name exists, so an existing title is
            // never overwritten.
            if (!obj.Title.IsNotEmptyOrWhiteSpace() && !obj.FirstName.IsEmptyOrWhiteSpace())
            {
                try
                {
                    // The title is looked up by first name in a short-lived unit of work; any
                    // failure leaves the title as it was.
                    using (var uow = UnitOfWorkExtensions.CreateUnitOfWork())
                    {
                        obj.Title = uow.GetContactByTitle(obj.FirstName);
                    }
                }
                catch (Exception)
                {
                }
            }
        }
        public static string GetWebPageFromEmail1(ContactItem contact)
        {
            try
            {
                // Addresses whose domain is on the ignored-domain list give no web page.
                if (contact.Email1Address.IsNotEmptyOrWhiteSpace() && contact.Email1Address.Contains("@") && !Common.MDB.ContainsIgnoredDomain(contact.Email1Address))
                {
                    string domain = contact.Email1Address.GetAfter("@");
                    if (domain.IsNotEmptyOrWhiteSpace() && domain.Length > 2 && domain.Contains("."))
                    {
                        return "www." + domain;
                    }
                }
            }
            catch (Exception)
            {
            }
            return string.Empty;
        }

        public static string GetEmailAddressSuggestion(ContactItem contact)
        {
            string lstnameFirstname = string.Empty;
            string widDomain = string.Empty;

            try
            {
                if (contact.LastName.IsNotEmptyOrWhiteSpace())
                {
                    lstnameFirstname = (contact.FirstName.IsEmptyOrWhiteSpace() ? contact.LastName : string.Format("{0}.{1}", contact.FirstName, contact.LastName)).ConvertUmlaute();
                }
                // The template domain wins over one derived from the web page.
                if (contact.TemplateEmailDomain.IsNotEmpty())
                {
                    widDomain = contact.TemplateEmailDomain;
                }
                else if (contact.WebPage.IsNotEmptyOrWhiteSpace())
                {
                    var match = System.Text.RegularExpressions.Regex.Match(contact.WebPage, @"((H|h){0,1}(T|t){0,1}(F|f){0,1}(T|t)(P|p)(E|e){0,1}(S|s){0,1}:){0,1}(\\|\/){0,4}(www(2){0,1}\.|WWW(2){0,1}\.){0,1}(?'domain'.+\.[^/]+)");
                    if (match.Success)
                    {
                        widDomain = match.Groups["domain"].Value;
                    }
                }
            }
            catch (Exception)
            {
            }
            // With neither name nor domain, the result is empty rather than a bare "@".
            if ((lstnameFirstname + widDomain).IsEmpty())
            {
                return "";
            }
            return new string[] { lstnameFirstname, widDomain }.ConcatWith("@");
        }
    }

}
