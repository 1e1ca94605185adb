/*
 * Enumerates two repair kinds, told apart by whether they belong before or after a schema update.
 */
using Unique.CUtil.Data;
using Unique.Utilities.AppLog;
using ZenleMex.Database;
using Unique.Utilities.Log4NetLogger;
using Unique.Meta;
using Unique.Meta.DBS; 
using Unique.Meta.Changes;
using Unique.Meta.Structure;

namespace Unique.CAIRS.Repairs
{
  public enum RepairType { BeforeSchemaUpdate, AfterSchemaUpdate }
}
