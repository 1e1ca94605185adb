/*
 * Extension methods that move one item up or down, or remove it, in an ObservableCollection,
 * returning early when the item is null.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Unique.CAIRS.WPF.Util
{
    public static class ListManager
    {
        public static void MoveItemUp<FIELDTYPE>(this ObservableCollection<FIELDTYPE> lstData, FIELDTYPE fld)
        {
            if (fld == null)
                return;
            int indx = lstData.IndexOf(fld);
            // Moving up clamps at 0: for C in [A,B,C], index 2 becomes 1, removal gives [A,B], and
            // insertion gives [A,C,B].
            indx = Math.Max(0, indx - 1);
            lstData.Remove(fld);
            lstData.Insert(indx, fld);
        }

        public static void MoveItemDown<FIELDTYPE>(this ObservableCollection<FIELDTYPE> lstData, FIELDTYPE fld)
        {
            if (fld == null)
                return;
            int indx = lstData.IndexOf(fld);
            // Count is read before removal, so the last item stays last: for C in [A,B,C],
            // Min(3,2) is 2.
            indx = Math.Min(indx + 1, lstData.Count - 1);
            lstData.Remove(fld);
            lstData.Insert(indx, fld);
        }
        public static void RemoveItem<FIELDTYPE>(this ObservableCollection<FIELDTYPE> lstData, FIELDTYPE fld)
        {
            if (fld == null)
                return;
            lstData.Remove(fld);
        }

    }
}
