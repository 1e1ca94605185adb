/*
 * Maps the IntercomGroup table: a Guid key, the switch Guid it belongs to, a name and a
 * description. DTOBasic holds a row, Compare matches all four columns, and Query returns a helper
 * typed with DTOBasic and SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.IntercomGroup
{
    /// <summary>
    /// Because of ExplicitColumns, only properties with Column attributes are mapped, and both
    /// attribute sets must name the same column.
    /// </summary>
    [Serializable]
    [TableOrView("IntercomGroup")]
    [TableName("IntercomGroup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// The property is IntercomName, but the column is Intercom_Name. Column lookups must use
        /// the column string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Intercom_Name")]
        [Unique.Lib.NPoco.Column("Intercom_Name")]
        public string IntercomName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }



    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing column. Names compare ordinally and
        /// case-sensitively, and a null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.IntercomName != second.IntercomName)
                return false;
            if (first.Description != second.Description)
                return false;
            return true;
        }
    }



    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
