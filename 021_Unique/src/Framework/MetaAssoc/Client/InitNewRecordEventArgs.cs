using System;

namespace Unique.Framework.MetaAssoc.Client
{
    /// <summary>
    /// Raised by an edit control that starts a new record; the manager hands it to the form's
    /// other edit controls (ApplyNewRecordValues) so they set their defaults for the new record.
    /// </summary>
    public class InitNewRecordEventArgs : EventArgs
    {
    }

    public delegate void InitNewRecordEventHandler(object sender, InitNewRecordEventArgs e);
}
