/*
 * Orders ListView items by the column ordinal of the property descriptor stored in each item's
 * Tag. Sorting a ListView with it therefore lists the columns in ordinal order.
 */
using System.Collections.Generic;
using System.Collections;
using System.Windows.Forms;

namespace Thinktecture.DataObjectModel
{
   class ListViewSorter : IComparer
   {
      #region IComparer Members

      public int Compare(object columnA, object columnB)
      {
         int ordinalA = 0;
         int ordinalB = 0;

         // Each argument is expected to be a ListViewItem. If its Tag holds neither of the two
         // descriptor types, the ordinal stays 0, so that item sorts as equal to any item with
         // ordinal 0.
         ListViewItem ia = columnA as ListViewItem;
         System.ComponentModel.PropertyDescriptor pda = ia.Tag as System.ComponentModel.PropertyDescriptor;
         if (pda is DataPropertyDescriptor)
         {
            ordinalA = ((DataPropertyDescriptor)pda).Ordinal;
         }
         else if (pda is ComputedColumnPropertyDescriptor)
         {
            ordinalA = ((ComputedColumnPropertyDescriptor)pda).Ordinal;
         }

         ListViewItem ib = columnB as ListViewItem;
         System.ComponentModel.PropertyDescriptor pdb = ib.Tag as System.ComponentModel.PropertyDescriptor;
         if (pdb is DataPropertyDescriptor)
         {
            ordinalB = ((DataPropertyDescriptor)pdb).Ordinal;
         }
         else if (pdb is ComputedColumnPropertyDescriptor)
         {
            ordinalB = ((ComputedColumnPropertyDescriptor)pdb).Ordinal;
         }

         // Example: ordinals 2 and 5 give -1, which puts A first; equal ordinals give 0.
         if (ordinalA < ordinalB)
         {
            return -1;
         }
         else if (ordinalA == ordinalB)
         {
            return 0;
         }
         else
         {
            return 1;
         }
      }

      #endregion
   }
}
