namespace Unique.Framework.FieldCustomization
{
    /// <summary>
    /// Tells whoever listens in this process that a field was given a custom name.
    /// </summary>
    public static class FieldCustomizationEvents
    {
        public static event FieldRenamedHandler FieldRenamed;

        public static void DoRaiseFieldRenamedEvent(object sender, FieldRenamedEventArgs e)
        {
            FieldRenamed?.Invoke(sender, e);
        }
    }
}
