/*
 * Keeps the SetType table name and its ten column names as const strings equal to the Column
 * attributes on SetType's DTOBasic. FdSetTypeName is the key column. Renaming any column means
 * updating these constants, DTOBasic and SchemaName together.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SetType
{
public class SchemaDef
{

        public const string TableOrViewName = "SetType"; 
         //Field Name Definition
        public const string FdGUID = "GUID"; 
        public const string FdSetTypeName = "Set_Type_Name"; 
        public const string FdSetCategory = "Set_Category"; 
        public const string FdSetManufacturer = "Set_Manufacturer"; 
        public const string FdTotalStandardGroups = "Total_Standard_Groups"; 
        public const string FdTotalSoftGroups = "Total_Soft_Groups"; 
        public const string FdBaseSetType = "Base_Set_Type"; 
        public const string FdTotalFeatureGroups = "Total_Feature_Groups"; 
        public const string FdTotalExpansionGroups = "Total_Expansion_Groups"; 
        public const string FdHidden = "Hidden"; 
}
}
