/*
 * Maps the AccountLastStatus view, which pairs a GUID with a status code, as SchemaDef constants,
 * SchemaName name builders and the DTOBasic row type that Query binds to CommonQuery.
 */
namespace Unique.DTO.View.AccountLastStatus
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class SchemaDef
    {
        public const string TableOrViewName = "AccountLastStatus";
        public const string FdGUID = "GUID";
        public const string FdStatus = "Status";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "AccountLastStatus";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
                name = "AccountLastStatus." + name;
            return name;
        }

        /// <summary>
        /// FnStatus(true) returns "AccountLastStatus.Status"; the qualified form tells this Status
        /// apart from Status columns of other views in a join.
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string name = "Status";
            if (includeTableName)
                name = "AccountLastStatus." + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("AccountLastStatus")]
    [TableName("AccountLastStatus"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// byte? here, while AccountDaysPastDue and AccountOverdueBalance type Status as
        /// non-nullable byte, so assigning from this property to those needs .Value or a default,
        /// e.g. Status ?? 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public byte? Status { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
