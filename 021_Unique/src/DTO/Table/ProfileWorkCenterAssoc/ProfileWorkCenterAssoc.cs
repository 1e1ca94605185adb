using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using SchemaName = Unique.DTO.Table.ProfileWorkCenterAssoc.SchemaName;
using SchemaDef = Unique.DTO.Table.ProfileWorkCenterAssoc.SchemaDef;
using System;

namespace Unique.DTO.Table.ProfileWorkCenterAssoc
{
    public partial class SchemaName : IClsWorkCenterAssociationSchema
    {
        #region IClsWorkCenterAssociationSchema

        /// <summary>
        /// Uses the work center interface; RecordGuidFieldName gives ProfileGUID and
        /// WorkCenterGuidFieldName gives WorkCenterGUID, both unqualified.
        /// </summary>
        String IClsWorkCenterAssociationSchema.TableName => TableOrViewName();
        string IClsWorkCenterAssociationSchema.RecordGuidFieldName => FnProfileGUID();
        String IClsWorkCenterAssociationSchema.WorkCenterGuidFieldName => FnWorkCenterGUID();

        #endregion

        public String TableOrViewName()
        {
            return "Profile_Work_Center_Association";
        }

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

        /// <summary>
        /// FnWorkCenterGUID(true) gives "ProfileWorkCenterAssoc.WorkCenterGUID".
        /// </summary>
        public String FnWorkCenterGUID(Boolean includeTableName = false)
        {
            String fieldName = "WorkCenterGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
    }

    public class SchemaDef
    {
        /// <summary>
        /// Must equal TableOrViewName() above; the attributes use this constant and the interface
        /// uses the method.
        /// </summary>
        public const String TableOrViewName = "Profile_Work_Center_Association";
        public const String FdGUID = "GUID";
        public const String FdProfileGUID = "ProfileGUID";
        public const String FdWorkCenterGUID = "WorkCenterGUID";
    }

    [Serializable]
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdProfileGUID)]
        [Column(SchemaDef.FdProfileGUID)]
        public System.Guid ProfileGUID { get; set; }

        /// <summary>
        /// Because of ExplicitColumns, only properties with a Column attribute are mapped.
        /// </summary>
        [DTOReflection.Column(SchemaDef.FdWorkCenterGUID)]
        [Column(SchemaDef.FdWorkCenterGUID)]
        public System.Guid WorkCenterGUID { get; set; }

    }

    public partial class DTOBasic
    {
        public DTOBasic Copy()
        {
            // Shallow copy; all columns are Guid values, so the copy is independent.
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// The key is included, so identical profile and work center pairs under different GUIDs do
        /// not match. A null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ProfileGUID != second.ProfileGUID)
                return false;
            if (first.WorkCenterGUID != second.WorkCenterGUID)
                return false;

            return true;
        }

    }

    public partial class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
