/*
 * Maps the Interface911_DialPlans table, whose rows each hold their own GUID key plus an
 * Interface911GUID and a NumberPlanMainGUID, tying one Interface911 record to one number-plan
 * record. SchemaDef and SchemaName name the three columns, DTOBasic carries the attributes both
 * the local reflection layer and NPoco map from, Compare.IsMatch checks all three Guids, and
 * Query.GetHelper gives a query helper typed on DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.Template911DialPlans
{
    public class SchemaDef
    {
        public const string TableOrViewName = "Interface911_DialPlans";
        public const string FdGUID = "GUID";
        public const string FdInterface911GUID = "Interface911GUID";
        public const string FdNumberPlanMainGUID = "NumberPlanMainGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "Interface911_DialPlans"; }
        public string FnGUID(bool includeTableName = false) { string field = "GUID"; if (includeTableName) field = "Interface911_DialPlans." + field; return field; }
        public string FnInterface911GUID(bool includeTableName = false) { string field = "Interface911GUID"; if (includeTableName) field = "Interface911_DialPlans." + field; return field; }
        public string FnNumberPlanMainGUID(bool includeTableName = false) { string field = "NumberPlanMainGUID"; if (includeTableName) field = "Interface911_DialPlans." + field; return field; }
    }

    [Serializable]
    [TableOrView("Interface911_DialPlans")]
    [NPoco.TableName("Interface911_DialPlans"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Both link columns are non-nullable Guids, so a missing link cannot be held as null in
        /// this class; an unset property holds default(Guid).
        /// </summary>
        [Column("Interface911GUID")]
        [NPoco.Column("Interface911GUID")]
        public Guid Interface911GUID { get; set; }
        [Column("NumberPlanMainGUID")]
        [NPoco.Column("NumberPlanMainGUID")]
        public Guid NumberPlanMainGUID { get; set; }

        /// <summary>
        /// Shallow copy; every property is a Guid value, so the copy is fully independent.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Compares the three Guids by value and returns true only when all match; a null argument
        /// throws NullReferenceException.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.Interface911GUID != second.Interface911GUID) return false;
            if (first.NumberPlanMainGUID != second.NumberPlanMainGUID) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Obtains a querying helper here for the sake of brevity
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
