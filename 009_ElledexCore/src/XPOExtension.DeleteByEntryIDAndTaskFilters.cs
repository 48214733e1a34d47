/*
 * Deletes a stored item by its entry ID and builds DevExpress criteria strings for filtering tasks
 * by contact, conversation topic, company and completion status, driven by configuration flags.
 * Each filter builder returns an empty string when it has nothing to filter on.
 */
using static Elledex.Core.Common;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using Elledex.Core.Items;
using Elledex.Enums;
using Microsoft.VisualBasic;
using System;
using System.Data;

namespace Elledex.Core
{
    public static partial class XPOExtension
    {

		public static void DeleteXPOObjectByEntryID(string eid, bool raiseRefreshItemsEvent = true)
		{
			try
			{
				// The lookup and delete run only while the indexer connection is open.
				if (Indexer.GetConnectionState() == ConnectionState.Open)
				{
					using (var uow = Elledex.Core.Items.UnitOfWorkExtensions.CreateUnitOfWork())
					{
						var item = uow.FindObject<Elledex.Core.Items.XPOBaseItem>(new BinaryOperator("EntryID", eid));
						if (item.IsNotNull())
							uow.Delete(item);
						try
						{
							uow.CommitChanges();
						}
						catch (Exception ex)
						{
						}

						if (raiseRefreshItemsEvent)
							IndexerExtension.RefreshInViews(item, false);
					}
				}
			}
			catch (Exception ex)
			{

			}

		}
		

		public static string GetTaskFilterAP(this XPOBaseItem item)
		{
			if(item.IsNull())
				return "";

			var conversationTopic = item.ConversationTopic;
			var contact = item.OIContactID;

			string result = "";

			if(contact.IsNotEmpty())
			{
				// Single quotes in the contact ID are doubled so the value stays inside its quoted
				// literal, e.g. O'Neil becomes O''Neil.
				result = "[OIContactID] = '{0}' OR Contains([VerteilerContactIDs],'{0}')".FormatWith(contact.Replace("'", "''"));

				if (Common.OIConfigUser.ShowTasksMailMerge)
				{
					result += " OR [MailMergeContacts][[OIContactID] = '{0}']".FormatWith(contact.Replace("'", "''"));
				}

			}

			if(Common.OIConfig.UseConversationTopicFilter && conversationTopic.IsNotEmpty())
			{
				// The topic clause is OR-joined, so a task matching either the contact or the
				// topic passes.
				if(result.IsNotEmpty())
					result += " OR ";

				result += @"[ConversationTopic] = '{0}'".FormatWith(conversationTopic.Replace("'", "''"));

			}

			return result;
			
		}

		public static string GetTaskFilterCompany(this XPOBaseItem item)
		{

			if (item.IsNull())
				return "";

			var company = item.CompanyName;

			string result = "";

			if (company.IsNotEmpty())
			{
				if(Common.OIConfigUser.ShowTasksMailMerge)
				{
					// Values are bound as parameters by CriteriaOperator.Parse and rendered back
					// to text, so no manual quote escaping is needed.
					result = CriteriaOperator.Parse("([CompanyName] = ? OR Contains([VerteilerCompanyNames],?) OR [MailMergeContacts][[CompanyName] = ?])", company, company, company).ToString();
				}
				else
				{
					result = CriteriaOperator.Parse("([CompanyName] = ? OR Contains([VerteilerCompanyNames],?))", company, company).ToString();
				}
			}

			return result;

		}

		public static string GetTaskStatusFilter(string filter = "")
		{
			// An empty filter becomes null so IgnoreNulls drops it. Otherwise it is wrapped in
			// parentheses so its ORs stay grouped under the AND.
			if (filter.IsEmpty())
				filter = null;
			else
				filter = "({0})".FormatWith(filter);

			string td = null;
			
			// A positive day count takes precedence over ShowTasksCompleted. With 7 days on the
			// 10th, tasks with status 2 completed on or after the 3rd remain.
			if(Common.OIConfigUser.ShowTaskCompletedDays > 0)
			{
				td = "({0})".FormatWith(CriteriaOperator.Parse("[Status] <> 2 or [DateCompleted] >= ?", DateAndTime.Today.AddDays(Common.OIConfigUser.ShowTaskCompletedDays * -1).Date));
			}
			else if(Common.OIConfigUser.ShowTasksCompleted == false)
			{
				td = "[Status] <> 2";
			}


			// The non-null parts are joined with AND. When there are none, the result is an empty
			// string.
			string result = EnumerableExtensions.IgnoreNulls(new[]{ filter, td})
			.ConcatWith(" AND ", "")
			.IfEmpty("").Trim();

			return result;

		}

    }
}
