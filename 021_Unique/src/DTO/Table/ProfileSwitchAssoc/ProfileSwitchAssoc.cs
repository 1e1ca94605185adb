/*
 * Maps the Profile_Switch_Associations table, which links a profile to a switch and holds a flag
 * for granting SMA permission, and makes it available to generic code through
 * IClsSwitchAssociationSchema. SchemaName returns column names at run time. SchemaDef holds the
 * same names as constants, because attribute arguments on DTOBasic must be compile-time constants.
 * A renamed column therefore has to be changed in both places. DTOBasic holds one row, Copy
 * duplicates it, and Compare.IsMatch tests two rows field by field.
 */
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using SchemaName = Unique.DTO.Table.ProfileSwitchAssoc.SchemaName;
using SchemaDef = Unique.DTO.Table.ProfileSwitchAssoc.SchemaDef;
using System;

namespace Unique.DTO.Table.ProfileSwitchAssoc
{
    public partial class SchemaName : IClsSwitchAssociationSchema
    {
        #region IClsSwitchAssociationSchema

        /// <summary>
        /// The explicit members call the column methods with includeTableName left false, so
        /// interface callers get bare names such as "ProfileGUID". They are reachable only through
        /// an IClsSwitchAssociationSchema reference.
        /// </summary>
        String IClsSwitchAssociationSchema.TableName => TableOrViewName();
        string IClsSwitchAssociationSchema.RecordGuidFieldName => FnProfileGUID();
        String IClsSwitchAssociationSchema.SwitchGuidFieldName => FnSwitchGUID();

        #endregion

        public String TableOrViewName()
        {
            return "Profile_Switch_Associations";
        }

        /// <summary>
        /// Every Fn method builds its name the same way: FnGUID() gives "GUID", and FnGUID(true)
        /// gives "Profile_Switch_Associations.GUID". The qualified form is needed where joined
        /// tables share a column name.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            String fieldName = "GUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public String FnProfileGUID(Boolean includeTableName = false)
        {
            String fieldName = "ProfileGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public String FnSwitchGUID(Boolean includeTableName = false)
        {
            String fieldName = "SwitchGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// The column name has underscores that the property lacks; FnGrantSMAPermission(true)
        /// gives "Profile_Switch_Associations.Grant_SMA_Permission".
        /// </summary>
        public String FnGrantSMAPermission(Boolean includeTableName = false)
        {
            String fieldName = "Grant_SMA_Permission";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
    }

    public partial class SchemaDef
    {
        public const String TableOrViewName = "Profile_Switch_Associations";
        public const String FdGUID = "GUID";
        public const String FdProfileGUID = "ProfileGUID";
        public const String FdSwitchGUID = "SwitchGUID";
        public const String FdGrantSMAPermission = "Grant_SMA_Permission";

    }

    [Serializable]
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Because of [ExplicitColumns], NPoco maps only properties that carry [Column], so a new
        /// property is ignored by NPoco unless it gets that attribute.
        /// </summary>
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdProfileGUID)]
        [Column(SchemaDef.FdProfileGUID)]
        public System.Guid ProfileGUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdSwitchGUID)]
        [Column(SchemaDef.FdSwitchGUID)]
        public System.Guid SwitchGUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdGrantSMAPermission)]
        [Column(SchemaDef.FdGrantSMAPermission)]
        public Boolean GrantSMAPermission { get; set; }

    }

    public partial class DTOBasic
    {
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Each property declared here is a value type, so
        /// changing the copy leaves the original untouched.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Checks GUID, ProfileGUID, SwitchGUID, then GrantSMAPermission, and returns false at the
        /// first difference. Two rows with the same link but different GUIDs do not match. A null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ProfileGUID != second.ProfileGUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.GrantSMAPermission != second.GrantSMAPermission)
                return false;

            return true;
        }

    }
}
