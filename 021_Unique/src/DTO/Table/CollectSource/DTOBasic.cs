/*
 * Maps rows of the CollectSource table to DTOBasic objects with both sets of column attributes.
 * Copy produces a shallow clone. Compare.IsMatch compares all five columns, and Query.GetHelper
 * returns a query object that pairs this DTO with its SchemaName helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CollectSource
{
    [Serializable]
    [TableOrView("CollectSource"), NPoco.TableName("CollectSource"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey, Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Column("Collection_Source_Name"), NPoco.Column("Collection_Source_Name")]
        public string CollectionSourceName { get; set; }

        /// <summary>
        /// SiteGUID and SwitchGUID are nullable, so a source can exist with no link to either.
        /// </summary>
        [Column("SiteGUID"), NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        [Column("Description"), NPoco.Column("Description")]
        public string Description { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first column that differs. Two null Guid? values are equal to each
        /// other, but null compared with any Guid, even Guid.Empty, is not equal.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.CollectionSourceName != second.CollectionSourceName) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.Description != second.Description) return false;

            return true;
        }
    }

        public class Query : CommonTableQuery<DTOBasic>
        {
            public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
            {
                return new InstanceTableQuery<DTOBasic, SchemaName>();
            }
        }
}
