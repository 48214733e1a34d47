/*
 * A read-only collection of per-property display settings, which only code in the same assembly
 * can fill or edit. The internal Add and Remove methods write to the protected Items list. The
 * detailed Add merges into an existing entry that matches by property name, ignoring case, and the
 * shorter Add overloads fill in defaults and route through it. The string indexer finds entries by
 * name, and Clone copies each entry into a new collection.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Thinktecture.DataObjectModel
{
   public class DisplayAttributeInfoCollection : ReadOnlyCollection<DisplayAttributeInfo>
   {
      internal DisplayAttributeInfoCollection()
         : base(new List<DisplayAttributeInfo>())
      {
      }

      internal DisplayAttributeInfoCollection(IList<DisplayAttributeInfo> list)
         : base(list)
      {
      }

      /// <summary>
      /// Appends without checking for an entry with the same property name, unlike the merging
      /// overload.
      /// </summary>
      internal void Add(DisplayAttributeInfo dai)
      {
         Items.Add(dai);
      }

      internal void Add(string propertyName, string displayName, bool browsable, bool readOnly, string description)
      {
         DisplayAttributeInfo dai = null;
         foreach (DisplayAttributeInfo da in this)
         {
            // Ordinal case-insensitive match: adding "Name" after "name" updates the first entry
            // instead of adding a second one.
            if (da.PropertyName.Equals(propertyName, StringComparison.OrdinalIgnoreCase))
            {
               dai = da;

               // preserve info, if new information is lacking
               if (!string.IsNullOrEmpty(displayName))
               {
                  dai.DisplayName = displayName;
               }
               // Browsable and ReadOnly are always overwritten, even when the text fields keep
               // their old values.
               dai.Browsable = browsable;
               dai.ReadOnly = readOnly;
               if (!string.IsNullOrEmpty(description))
               {
                  dai.Description = description;
               }

               break;
            }
         }
         if (dai == null)
         {
            dai = new DisplayAttributeInfo(propertyName, displayName, browsable, readOnly, description);
            Items.Add(dai);
         }
      }
      internal void Add(string propertyName, string displayName, bool browsable, bool readOnly)
      {
         this.Add(propertyName, displayName, browsable, readOnly, string.Empty);
      }
      internal void Add(string propertyName, bool browsable)
      {
         this.Add(propertyName, string.Empty, browsable, false, string.Empty);
      }
      internal void Add(string propertyName, string displayName)
      {
         this.Add(propertyName, displayName, true, false, string.Empty);
      }
      internal void Add(string propertyName)
      {
         // The property name doubles as the display name.
         this.Add(propertyName, propertyName, true, false, string.Empty);
      }


      internal void Remove(DisplayAttributeInfo item)
      {
         Items.Remove(item);
      }


      public DisplayAttributeInfo this[string propertyName]
      {
         get
         {
            foreach (DisplayAttributeInfo da in this)
            {
               // Uses an invariant-culture case-insensitive comparison, while Add matches
               // ordinally. The first match wins, and a miss returns null.
               if (da.PropertyName.Equals(propertyName, StringComparison.InvariantCultureIgnoreCase))
               {
                  return da;
               }
            }

            return null;
         }
      }

      public DisplayAttributeInfoCollection Clone()
      {
         DisplayAttributeInfoCollection collection = new DisplayAttributeInfoCollection();
         foreach (DisplayAttributeInfo da in this)
         {
            // Each entry is rebuilt, so later edits to the clone's entries leave this collection's
            // entries unchanged.
            collection.Items.Add(new DisplayAttributeInfo(da.PropertyName, da.DisplayName, da.Browsable, da.ReadOnly, da.Description));
         }
         return collection;
      }
   }
}
