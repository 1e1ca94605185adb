/*
 * Specializes CommonQuery to the totals DTOBasic and declares no members.
 */
#region

using Unique.CoreBase.Root.DAOCore.DAODataCommand;

#endregion

namespace Unique.DTO.View.ConfigurationPackageListTotals
{
  public class Query : CommonQuery<DTOBasic>
  {
  }
}
