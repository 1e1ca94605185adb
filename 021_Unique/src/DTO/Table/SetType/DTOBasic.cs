/*
 * Maps one row of the SetType table. Its primary key is the text column Set_Type_Name, named by
 * both the class-level PrimaryKey and the property-level marker. GUID is an ordinary mapped
 * column, declared alongside the GUIDField interface. Clone and Copy both return a memberwise
 * duplicate.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SetType
{

    // Table:SetType
    [Unique.Lib.NPoco.TableName("SetType")]
    [Unique.Lib.NPoco.PrimaryKey("Set_Type_Name" )]  //There should be a field with the same attribute of ColumnAttribute
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("SetType")]
    [ Unique.Lib.NPoco.ExplicitColumns ]
    [Serializable]
    public class DTOBasic:IDTOBase,GUIDField 
    {
        public DTOBasic Clone()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        public System.Guid GUID { set; get; }
        
        /// <summary>
        /// This is the key column, so its text must stay in step with the class-level
        /// PrimaryKey("Set_Type_Name").
        /// </summary>
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Type_Name")]
        [PrimaryKey]
        public System.String SetTypeName { set; get; }
        
        [Unique.Lib.NPoco.Column("Set_Category")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Category")]
        public System.Byte SetCategory { set; get; }
        
        /// <summary>
        /// SetManufacturer is the only nullable Byte here, and the other category and count bytes
        /// are 0 when unset.
        /// </summary>
        [Unique.Lib.NPoco.Column("Set_Manufacturer")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Manufacturer")]
        public System.Byte? SetManufacturer { set; get; }
        
        [Unique.Lib.NPoco.Column("Total_Standard_Groups")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Standard_Groups")]
        public System.Byte TotalStandardGroups { set; get; }
        
        [Unique.Lib.NPoco.Column("Total_Soft_Groups")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Soft_Groups")]
        public System.Byte TotalSoftGroups { set; get; }
        
        /// <summary>
        /// BaseSetType is typed Guid?, not String, so its values have the form of the GUID column
        /// rather than the Set_Type_Name key.
        /// </summary>
        [Unique.Lib.NPoco.Column("Base_Set_Type")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Base_Set_Type")]
        public System.Guid? BaseSetType { set; get; }
        
        [Unique.Lib.NPoco.Column("Total_Feature_Groups")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Feature_Groups")]
        public System.Byte TotalFeatureGroups { set; get; }
        
        [Unique.Lib.NPoco.Column("Total_Expansion_Groups")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Expansion_Groups")]
        public System.Byte TotalExpansionGroups { set; get; }
        
        [Unique.Lib.NPoco.Column("Hidden")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Hidden")]
        public System.Boolean Hidden { set; get; }
        

        /// <summary>
        /// Gives the same result as Clone above, and because all fields are values or immutable
        /// strings, the shallow copy is independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
