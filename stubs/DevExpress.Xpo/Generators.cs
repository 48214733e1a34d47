// Stand-in for DevExpress XPO's statement generators: deletes prepared by key for the objects of
// a class that fit a criteria, or for given objects, to run through IDataLayer.ModifyData
// without loading them into the session's change tracking.
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.Metadata;

namespace DevExpress.Xpo.Generators
{
    public class BatchWideDataHolder4Modification
    {
        public BatchWideDataHolder4Modification(Session session) { Session = session; }
        internal Session Session { get; }
    }

    public class ObjectGeneratorCriteriaSet
    {
        internal CriteriaOperator Criteria;
        public static ObjectGeneratorCriteriaSet GetCommonCriteriaSet(CriteriaOperator criteria) => new ObjectGeneratorCriteriaSet { Criteria = criteria };
    }

    public static class DeleteQueryGenerator
    {
        public static List<ModificationStatement> GenerateDelete(XPClassInfo classInfo, ObjectGeneratorCriteriaSet criteriaSet, BatchWideDataHolder4Modification batchWideData) =>
            Generate(batchWideData.Session.GetObjects(classInfo, criteriaSet.Criteria).Cast<XPBaseObject>());

        public static List<ModificationStatement> GenerateDelete(XPDictionary dictionary, IEnumerable objects, LockingOption lockingOption, BatchWideDataHolder4Modification batchWideData) =>
            Generate(objects.Cast<XPBaseObject>());

        /// <summary>One statement per table, the most derived tables first, each with the keys of the objects stored in it.</summary>
        static List<ModificationStatement> Generate(IEnumerable<XPBaseObject> objects)
        {
            var result = new List<ModificationStatement>();
            var saved = objects.Where(o => !o.isNew).ToList();
            foreach (var group in saved.GroupBy(o => o.ClassInfo))
            {
                var ci = group.Key;
                var keyMember = ci.Root.KeyProperty;
                var keys = group.Select(o => keyMember.GetValue(o)).ToArray();
                foreach (var table in ci.Chain.Reverse())
                {
                    var statement = new DeleteStatement { Table = table.TableName, KeyColumn = keyMember.MappingField, Keys = keys, RecordsAffected = keys.Length };
                    foreach (var m in table.Members.Where(m => m.IsManyToMany && m.Owner == table))
                        statement.Links.Add((DataStoreBase.LinkTable(m), m.GetAssociatedMember().Name));
                    result.Add(statement);
                }
            }
            return result;
        }
    }
}
