/*
 * Shared lookup state (schema key, field name, page, user privileges, record GUID) that the
 * derived history classes set in their constructors.
 */
namespace Unique.Meta.RecordSystem
{
  public class Change
  {
    protected string _SchemaKey { get; set; }
    protected string _FieldName { get; set; }
    protected int _Page { get; set; }
    protected Unique.Framework.Security.Model.UserPrivileges _UserPrivs { get; set; }

    protected string _RecordGuid { get; set; }
  }
}
