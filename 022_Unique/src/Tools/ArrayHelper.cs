/*
 * Reverses byte arrays, either by swapping the ends in place or by copying into a new array.
 */
using System;

namespace Unique.Tools
{
    public class ArrayHelper
    {
        public static void ReverseArrayInPlace(ref byte[] value)
        {
            int upperBound = value.GetUpperBound(0);
            // For length 5, an upper bound of 4 gives 1, so indexes 0↔4 and 1↔3 swap and the
            // middle stays put; an empty array gives -1 and no swaps.
            int halfBound = (upperBound - 1) / 2;

            for (int i = 0; i <= halfBound; i++)
            {
                int oppositeIndex = upperBound - i;
                byte swap = value[oppositeIndex];
                value[oppositeIndex] = value[i];
                value[i] = swap;
            }
        }

        public static byte[] ReverseArray(byte[] value)
        {
            int upperBound = value.GetUpperBound(0);
            byte[] results = new Byte[upperBound + 1];

            for (int i = 0; i <= upperBound; i++)
            {
                results[upperBound - i] = value[i];
            }

            return results;
        }

    }
}
