using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Thinktecture.DataObjectModel
{
  public partial class DataObjectList<T>
  {
    /// <summary>
    /// Applies saved items to the list, as SaveChanges hands them in with the state they were saved
    /// with: a deleted item leaves DeletedItems; an inserted or updated item's values (new keys,
    /// timestamps) are copied onto the list item it stands for, which is then marked unchanged. That
    /// item is the same object, else the one with the same primary key, else for an insert the
    /// first item still waiting to be inserted.
    /// </summary>
    /// <param name="changedItems">Specifies the saved items.</param>
    public void MergeItems(List<T> changedItems)
    {
      TraceInformation(TraceId.MergeItems, changedItems.Count.ToString());

      foreach (T changed in changedItems)
      {
        if (changed.State == DataObjectStateType.Delete)
        {
          T deleted = DeletedItems.Contains(changed) ? changed : DeletedItems.FirstOrDefault(item => HasSameKey(item, changed));
          DeletedItems.Remove(deleted);
          continue;
        }

        T target = Contains(changed) ? changed : this.FirstOrDefault(item => HasSameKey(item, changed));

        if (target == null && changed.State == DataObjectStateType.Insert)
        {
          target = this.FirstOrDefault(item => item.State == DataObjectStateType.Insert);
        }

        if (target == null)
        {
          continue;
        }

        if (!ReferenceEquals(target, changed))
        {
          foreach (PropertyInfo info in ReflectionHelper.GetFilteredPropertyInfos(typeof(T)))
          {
            if (info.CanRead && info.GetSetMethod() != null
                && !typeof(IDataObjectProxyList).IsAssignableFrom(info.PropertyType)
                && !typeof(DataObject).IsAssignableFrom(info.PropertyType))
            {
              info.SetValue(target, info.GetValue(changed, null), null);
            }
          }
        }

        target.AcceptChanges();
      }
    }

    private bool HasSameKey(T item, T other)
    {
      return PrimaryKeyFields.Count > 0 && PrimaryKeyFields.All(key =>
        Equals(ReflectionHelper.GetPropertyValue(item, key), ReflectionHelper.GetPropertyValue(other, key)));
    }
  }
}
