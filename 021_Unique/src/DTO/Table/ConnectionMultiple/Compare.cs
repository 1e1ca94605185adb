/*
 * Compares two ConnectionMultiple rows field by field, covering the key and seven further columns,
 * from path and terminal through binding post to frame, row, block and pin.
 */
using Unique.DTO.Table.ConnectionMultiple;
using System;

namespace Unique.DTO.Table.ConnectionMultiple
{
    public class Compare
    {

        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            // Returns false at the first field whose values differ under !=, and true only when
            // all eight agree. Passing a null argument throws NullReferenceException.
            if (first.GUID != second.GUID)
                return false;
            else if (first.ConnectionPathGUID != second.ConnectionPathGUID)
                return false;
            else if (first.TerminalGUID != second.TerminalGUID)
                return false;
            else if (first.BindingPost != second.BindingPost)
                return false;
            else if (first.FrameGUID != second.FrameGUID)
                return false;
            else if (first.RowNumber != second.RowNumber)
                return false;
            else if (first.BlockNumber != second.BlockNumber)
                return false;
            else if (first.PinNumber != second.PinNumber)
                return false;
            else
                return true;

        }
    }
}
