/*
 * Gives the view name and column names of VendorMediaImportCallTypeList, optionally prefixed with
 * the view name. It also defines DTOBasic, one row of the view whose properties are tied to those
 * columns by name through two Column attributes each, and Query, which binds the shared
 * CommonQuery base to DTOBasic. Each column string is written in SchemaDef, in the SchemaName
 * methods and in the attributes, and all three copies must stay identical for the mapping to line
 * up.
 */
namespace Unique.DTO.View.VendorMediaImportCallTypeList
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    public class SchemaName
    {
        public string TableOrViewName() => "VendorMediaImportCallTypeList";
        /// <summary>
        /// FnGUID(true) returns VendorMediaImportCallTypeList.GUID; with the default false it
        /// returns GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string returnStr = "GUID";
            if(includeTableName)
                returnStr = "VendorMediaImportCallTypeList." + returnStr;
            return returnStr;
        }
        public string FnVendorMediaImportTemplateGUID(bool includeTableName = false)
        {
            string returnStr = "VendorMediaImportTemplateGUID";
            if(includeTableName)
                returnStr = "VendorMediaImportCallTypeList." + returnStr;
            return returnStr;
        }
        public string FnCallTypeGUID(bool includeTableName = false)
        {
            string returnStr = "CallTypeGUID";
            if(includeTableName)
                returnStr = "VendorMediaImportCallTypeList." + returnStr;
            return returnStr;
        }
        public string FnImportCallType(bool includeTableName = false)
        {
            string returnStr = "Import_Call_Type";
            if(includeTableName)
                returnStr = "VendorMediaImportCallTypeList." + returnStr;
            return returnStr;
        }
        public string FnUCECallType(bool includeTableName = false)
        {
            string returnStr = "UCE_Call_Type";
            if(includeTableName)
                returnStr = "VendorMediaImportCallTypeList." + returnStr;
            return returnStr;
        }
        public string FnTypeOfServiceGUID(bool includeTableName = false)
        {
            string returnStr = "TypeOfServiceGUID";
            if(includeTableName)
                returnStr = "VendorMediaImportCallTypeList." + returnStr;
            return returnStr;
        }
    } // End Schema

    /// <summary>
    /// Each property carries its column name twice, once for the Reflection attribute and once for
    /// the NPoco attribute, because the two attribute types are separate. ExplicitColumns makes
    /// NPoco map only properties that have its Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("VendorMediaImportCallTypeList")]
    [TableName("VendorMediaImportCallTypeList")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase , GUIDField
    { 
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportTemplateGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportTemplateGUID")]
        public Guid VendorMediaImportTemplateGUID { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("CallTypeGUID")]
        [Unique.Lib.NPoco.Column("CallTypeGUID")]
        public Guid CallTypeGUID { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Import_Call_Type")]
        [Unique.Lib.NPoco.Column("Import_Call_Type")]
        public string ImportCallType { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("UCE_Call_Type")]
        [Unique.Lib.NPoco.Column("UCE_Call_Type")]
        public string UCECallType { get; set; } 
        /// <summary>
        /// TypeOfServiceGUID is the only nullable GUID of this row and may be null, while GUID,
        /// VendorMediaImportTemplateGUID and CallTypeGUID are non-nullable and always hold a value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public Guid? TypeOfServiceGUID { get; set; } 

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a Guid, a nullable Guid or
        /// a string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone();}

    } // End DTOBasic

    /// <summary>
    /// Query adds no members; it only fixes the type argument of CommonQuery to this DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }

} // End TableDef
