/*
 * Describes ProfileSiteAssoc, whose rows pair a profile GUID with a site GUID and are keyed by
 * their own GUID. Names come either as SchemaDef constants or as SchemaName methods that prepend
 * "ProfileSiteAssoc." on request. DTOBasic holds one row, Compare.IsMatch decides whether two rows
 * agree on all three columns, and Query.GetHelper builds an InstanceTableQuery parameterised by
 * DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ProfileSiteAssoc
{
    #region Schema Defination
    public class SchemaDef
    {
        public const string TableOrViewName = "ProfileSiteAssoc";
        public const string FdGUID = "GUID";
        public const string FdProfileGUID = "ProfileGUID";
        public const string FdSiteGUID = "SiteGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ProfileSiteAssoc";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string field = "GUID";
            if (includeTableName)
            {
                field = "ProfileSiteAssoc." + field;
            }
            return field;
        }

        public string FnProfileGUID(bool includeTableName = false)
        {
            string field = "ProfileGUID";
            if (includeTableName)
            {
                field = "ProfileSiteAssoc." + field;
            }
            return field;
        }

        /// <summary>
        /// With true this returns "ProfileSiteAssoc.SiteGUID", otherwise "SiteGUID". The string
        /// must match SchemaDef.FdSiteGUID and the Column attributes on DTOBasic.SiteGUID, since
        /// each of them spells the name separately.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string field = "SiteGUID";
            if (includeTableName)
            {
                field = "ProfileSiteAssoc." + field;
            }
            return field;
        }
    }
    #endregion

    #region DTO Definition
    [Serializable]
    [TableOrView("ProfileSiteAssoc")]
    [TableName("ProfileSiteAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// This property is the primary key for the Reflection attributes and matches the
        /// class-level NPoco PrimaryKey("GUID"), so renaming the column means changing every one of
        /// these spellings.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Unique.Lib.NPoco.Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Field order only decides which difference is found first. The result is true exactly
        /// when GUID, ProfileGUID and SiteGUID are all equal, and a null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            else if (first.ProfileGUID != second.ProfileGUID) return false;
            else if (first.SiteGUID != second.SiteGUID) return false;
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
