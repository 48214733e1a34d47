/*
 * Runs bulk deletes by building delete statements with XPO's generator and passing them straight
 * to the session's data layer, without loading or deleting objects through the session. It also
 * maps class metadata to a folder code and loads contacts matching a criteria string.
 */
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.Metadata;
using DevExpress.Xpo.Generators;
using Elledex.Core.Items;
using Microsoft.VisualBasic;

namespace Elledex.Core
{
    public static partial class XPOExtension
    {
        [PostSharp.Patterns.Diagnostics.Log]
        public static int GetFolderType(XPClassInfo ci)
        {
            // Contacts map to 2, activities to 3, and any other class to 0.
            if(ci.ClassType==typeof(Core.Items.XPOContact))
                return 2;
            else if (ci.ClassType == typeof(XPOActivity))
                return 3;
            else
                return 0;
        }
        public static ModificationResult Delete<T>(this Session session, CriteriaOperator criteria = null) where T:IXPObject
        {
            // ReferenceEquals sidesteps CriteriaOperator's overloaded equality; a null criteria
            // becomes "True", so every row of T is deleted.
            if(object.ReferenceEquals(criteria,null))
                criteria=CriteriaOperator.Parse("True");
            var ci=session.GetClassInfo<T>();
            var dholder = new BatchWideDataHolder4Modification(session);
            // Counted first with the same criteria, so if five rows match, each statement is given
            // 5 as its RecordsAffected.
            var recordsAffected = (int)session.Evaluate<T>(CriteriaOperator.Parse("Count()"), criteria);
            var l = DeleteQueryGenerator.GenerateDelete(ci, ObjectGeneratorCriteriaSet.GetCommonCriteriaSet(criteria), dholder);
            foreach (ModificationStatement item in l)
            {
                item.RecordsAffected = recordsAffected;
            }
            return session.DataLayer.ModifyData(l.ToArray());
        }
        public static ModificationResult Delete<T>(Session session,IEnumerable<T> objects) where T : IXPObject
        {
            var ci = session.GetClassInfo<T>();
            var dholder = new BatchWideDataHolder4Modification(session);
            // The sequence is enumerated here and again by GenerateDelete.
            var recordsAffected = objects.Count();
            var l = DeleteQueryGenerator.GenerateDelete(ci.Dictionary, objects, DevExpress.Xpo.LockingOption.None, dholder);
            foreach (ModificationStatement item in l)
            {
                item.RecordsAffected = recordsAffected;
            }
            return session.DataLayer.ModifyData(l.ToArray());
        }
        public static ICollection<XPOContact> GetContacts(this Session obj, string filter)
        {
            // The collection is disposed after its objects are copied into a list, which is what
            // is returned.
            using (var col = new XPCollection<XPOContact>(obj) { Criteria = CriteriaOperator.Parse(filter) })
            {
                return col.ToList();
            }
        }
    }
}
