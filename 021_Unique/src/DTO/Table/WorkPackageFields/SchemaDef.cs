// MetaGenerated
namespace Unique.DTO.Table.WorkPackageFields
{
    /// <summary>
    /// Struct of the programmed API's for WorkPackageFields
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Names of the WorkPackageFields table and its columns. The same strings appear again as
        /// literals in SchemaName and in the Column attributes of DTOBasic, so a rename must be
        /// made in all three places.
        /// </summary>
        public const string TableOrViewName = "WorkPackageFields";
        public const string FdGUID = "GUID";
        public const string FdWorkOrderPackageGUID = "WorkOrderPackageGUID";
        public const string FdDisplayName = "Display_Name";
        public const string FdFieldName = "Field_Name";
        public const string FdCustomFieldName = "Custom_Field_Name";
        public const string FdValue = "Value";
        public const string FdExtendedValue = "ExtendedValue";
        /// <summary>
        /// Names the column behind the byte[] property DTOBasic.EncryptedData.
        /// </summary>
        public const string FdEncryptedData = "EncryptedData";
        public const string FdRelatedGUID = "RelatedGUID";
        public const string FdDataType = "DataType";
        public const string FdWorkFlowCustomFieldGUID = "WorkFlowCustomFieldGUID";
    }
}
