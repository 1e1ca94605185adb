using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Organizations.Model;
using Unique.Utilities.BaseClass;

namespace Unique.Framework.Organizations.Data
{
    /// <summary>
    /// Loads an organization's reference from OrgData.
    /// </summary>
    public class OrganizationReferenceLoader : DisposableBase
    {
        /// <summary>
        /// The reference of the organization; with no GUID or no such organization its Value is
        /// null.
        /// </summary>
        public OrganizationReference Load(System.Guid? orgGuid)
        {
            var org = orgGuid.HasValue ? CommonQuery<Unique.DTO.Table.OrgData.DTOBasic>.TrySingle(orgGuid) : null;
            return new OrganizationReference { GUID = orgGuid, Value = org?.OrganizationName };
        }

        protected override void DoDispose()
        {
        }
    }
}
