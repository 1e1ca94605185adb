/*
 * Names the VendorMediaImportCallTypeList view and its six columns as string constants. The same
 * strings are returned by SchemaName and used in the Column attributes of DTOBasic in this
 * namespace.
 */
namespace Unique.DTO.View.VendorMediaImportCallTypeList
{
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    public class SchemaDef
    {
        public const string TableOrViewName = "VendorMediaImportCallTypeList";
        public const string FdGUID = "GUID";
        public const string FdVendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
        public const string FdCallTypeGUID = "CallTypeGUID";
        public const string FdImportCallType = "Import_Call_Type";
        public const string FdUCECallType = "UCE_Call_Type";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
    } // End Schema
}// End Namespace
