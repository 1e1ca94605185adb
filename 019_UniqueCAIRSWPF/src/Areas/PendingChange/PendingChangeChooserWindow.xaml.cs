/*
 * Byte-backed outcome of a delete dialog: okay, skipped or aborted.
 */
using Unique.CAIRS.WPF.Util;
using Microsoft.SqlServer.MessageBox;
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.PendingChange
{
    public enum DeleteDialogResult : byte
    {
        Okay,
        Skipped,
        Aborted
    }
}
