/*
 * Handler type for a field-renamed event, with the details in FieldRenamedEventArgs.
 */
using Unique.Framework.MetaAssoc.Client;

namespace Unique.Framework.FieldCustomization
{
    public delegate void FieldRenamedHandler(object sender, FieldRenamedEventArgs e);
}
