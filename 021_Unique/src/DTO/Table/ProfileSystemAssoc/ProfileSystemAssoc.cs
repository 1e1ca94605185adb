/*
 * Maps ProfileSystemAssoc, which links a profile GUID to a system identified by an int SystemID
 * rather than a GUID, under a GUID row key. SchemaDef and SchemaName repeat the names as constants
 * and as strings that can be qualified with the table name. DTOBasic carries one row,
 * Compare.IsMatch tests all three columns, and Query.GetHelper gives an InstanceTableQuery for
 * DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileSystemAssoc
{
    #region Schema Defination
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileSystemAssoc";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdSystemID = "SystemID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ProfileSystemAssoc";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string field = "GUID";
            if (includeTableName)
            {
                field = "ProfileSystemAssoc." + field;
            }
            return field;
        }

        public string FnProfileGUID(bool includeTableName = false)
        {
            string field = "ProfileGUID";
            if (includeTableName)
            {
                field = "ProfileSystemAssoc." + field;
            }
            return field;
        }

        public string FnSystemID(bool includeTableName = false)
        {
            string field = "SystemID";
            if (includeTableName)
            {
                field = "ProfileSystemAssoc." + field;
            }
            return field;
        }
    }
    #endregion

    #region DTO Definition
    [Serializable]
    [TableOrView("ProfileSystemAssoc")]
    [TableName("ProfileSystemAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Unique.Lib.NPoco.Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        /// <summary>
        /// This is an int, unlike the GUID links in the other association tables. A value that was
        /// never set reads as 0, which this code cannot tell apart from a real SystemID of 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SystemID")]
        [Unique.Lib.NPoco.Column("SystemID")]
        public int SystemID { get; set; }

        /// <summary>
        /// MemberwiseClone copies two Guids and an int, all of them value types, so the copy is
        /// independent of the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// SystemID uses plain int equality, so SystemID 3 against 3 matches on that field while 3
        /// against 4 returns false. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.ProfileGUID != second.ProfileGUID) return false;
            else if (first.SystemID != second.SystemID) return false;
            else return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
