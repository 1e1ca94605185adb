/*
 * Maps the StandardDirectorySubscriberAssoc table, whose rows pair a StandardDirectoryGUID with a
 * SubscriberGUID under their own GUID key, to DTOBasic. Column names appear as constants in
 * SchemaDef and as methods in SchemaName, and Compare.IsMatch, Copy and Query.GetHelper work on
 * these rows.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Utilities;
using Constants = Unique.DTO.Table.StandardDirectorySubscriberAssoc;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardDirectorySubscriberAssoc
{
    public class SchemaDef //read only names
    {
        public const string TableOrViewName = "StandardDirectorySubscriberAssoc";

        public const string FdGUID = "GUID";
        public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";

    }

    public class SchemaName //read only names
    {
        public string TableOrViewName() { return "StandardDirectorySubscriberAssoc"; }
        /// <summary>
        /// FnGUID(true) returns "StandardDirectorySubscriberAssoc.GUID" for use where a bare name
        /// would be ambiguous, and FnGUID() returns "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "StandardDirectorySubscriberAssoc." + name; }; return name; }
        public string FnStandardDirectoryGUID(bool includeTableName = false) { string name = "StandardDirectoryGUID"; if (includeTableName) { name = "StandardDirectorySubscriberAssoc." + name; }; return name; }
        public string FnSubscriberGUID(bool includeTableName = false) { string name = "SubscriberGUID"; if (includeTableName) { name = "StandardDirectorySubscriberAssoc." + name; }; return name; }

    }

    [Serializable]
    [Utilities.DTO.Reflection.TableOrView(Constants.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Constants.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Utilities.DTO.Reflection.PrimaryKey][Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdGUID)][NPoco.Column(Constants.SchemaDef.FdGUID)]public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardDirectoryGUID)][NPoco.Column(Constants.SchemaDef.FdStandardDirectoryGUID)]public Guid StandardDirectoryGUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdSubscriberGUID)][NPoco.Column(Constants.SchemaDef.FdSubscriberGUID)]public Guid SubscriberGUID { get; set; }

        /// <summary>
        /// A shallow copy is enough because all three properties are Guid values.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }


    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // All three GUIDs must be equal for a match, so two rows pairing the same directory
            // and subscriber under different GUID keys do not match. A null argument throws
            // NullReferenceException.
            if (first.GUID != second.GUID) return false;
            if (first.StandardDirectoryGUID != second.StandardDirectoryGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new helper instance, typed on this table's DTOBasic and SchemaName.
        /// </summary>
        new public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}   //end of namespace
