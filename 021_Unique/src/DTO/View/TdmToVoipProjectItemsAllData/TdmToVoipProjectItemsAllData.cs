/*
 * Provides the data-access description of TdmToVoipProjectItemsAllData, a source with fifteen
 * columns that mix Guids, text and bool flags. The mapper fills DTOBasic through the column named
 * in each property's pair of Column attributes, and Copy returns a detached duplicate for editing.
 * Query takes all of its behaviour from CommonQuery for DTOBasic. SchemaDef lists the column names
 * as constants, and SchemaName returns them as strings that can be qualified with the view name.
 * These classes keep separate copies of every name, so a rename in the view needs matching edits
 * in the attributes, the constant and the Fn method.
 */
namespace Unique.DTO.View.TdmToVoipProjectItemsAllData
{
    using Lib.NPoco;
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.Xml.Serialization;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    /// <summary>
    /// ExplicitColumns, in NPoco terms, limits mapping to attributed properties. The TableName and
    /// TableOrViewAttribute values both have to equal the view name used in SchemaDef and
    /// SchemaName.
    /// </summary>
    [System.Serializable()]
    [TableOrViewAttribute("TdmToVoipProjectItemsAllData")]
    [TableName("TdmToVoipProjectItemsAllData")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// The column is spelled "ProjectGuid" in mixed case, unlike the upper-case "GUID" above.
        /// SQL built from SchemaDef or SchemaName keeps the exact spelling, which the property name
        /// alone does not guarantee for other columns.
        /// </summary>
        [Unique.Lib.NPoco.Column("ProjectGuid")]
        [Unique.Utilities.DTO.Reflection.Column("ProjectGuid")]
        public System.Guid ProjectGuid { get; set; }

        [Unique.Lib.NPoco.Column("SetMainGuid")]
        [Unique.Utilities.DTO.Reflection.Column("SetMainGuid")]
        public System.Guid SetMainGuid { get; set; }

        /// <summary>
        /// Selected and the four flags further down are plain bools, so each has exactly two states
        /// in the DTO and no way to carry an unset value.
        /// </summary>
        [Unique.Lib.NPoco.Column("Selected")]
        [Unique.Utilities.DTO.Reflection.Column("Selected")]
        public bool Selected { get; set; }

        /// <summary>
        /// Old_Number, New_Number and the other text columns are strings and are null on an object
        /// that has not been filled. Check them before calling string members.
        /// </summary>
        [Unique.Lib.NPoco.Column("Old_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Old_Number")]
        public string OldNumber { get; set; }

        [Unique.Lib.NPoco.Column("New_Number")]
        [Unique.Utilities.DTO.Reflection.Column("New_Number")]
        public string NewNumber { get; set; }

        /// <summary>
        /// Conversion_Status is held as free text rather than an enum, so any comparison against it
        /// depends on the exact stored spelling.
        /// </summary>
        [Unique.Lib.NPoco.Column("Conversion_Status")]
        [Unique.Utilities.DTO.Reflection.Column("Conversion_Status")]
        public string ConversionStatus { get; set; }

        [Unique.Lib.NPoco.Column("Old_Port")]
        [Unique.Utilities.DTO.Reflection.Column("Old_Port")]
        public string OldPort { get; set; }

        [Unique.Lib.NPoco.Column("Old_Set_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Old_Set_Type")]
        public string OldSetType { get; set; }

        [Unique.Lib.NPoco.Column("Building_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Lib.NPoco.Column("Organization_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        public string OrganizationName { get; set; }

        /// <summary>
        /// The property ConvertToExistingVoIPNumber keeps the column's mixed-case "VoIP", and its
        /// constant and Fn method use the same spelling.
        /// </summary>
        [Unique.Lib.NPoco.Column("Convert_To_Existing_VoIP_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Convert_To_Existing_VoIP_Number")]
        public bool ConvertToExistingVoIPNumber { get; set; }

        [Unique.Lib.NPoco.Column("Copy_Facilities")]
        [Unique.Utilities.DTO.Reflection.Column("Copy_Facilities")]
        public bool CopyFacilities { get; set; }

        [Unique.Lib.NPoco.Column("Copy_Accounting")]
        [Unique.Utilities.DTO.Reflection.Column("Copy_Accounting")]
        public bool CopyAccounting { get; set; }

        [Unique.Lib.NPoco.Column("Move_Equipment")]
        [Unique.Utilities.DTO.Reflection.Column("Move_Equipment")]
        public bool MoveEquipment { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every property is a string, Guid or bool, so no
        /// reference is shared that could be changed through the copy.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class SchemaDef
    {
        /// <summary>
        /// Constants can be used where a compile-time value is required, such as attribute
        /// arguments or switch labels. SchemaName offers the same names at run time.
        /// </summary>
        public const string TableOrViewName = "TdmToVoipProjectItemsAllData";

        public const string FdGUID = "GUID";

        public const string FdProjectGuid = "ProjectGuid";

        public const string FdSetMainGuid = "SetMainGuid";

        public const string FdSelected = "Selected";

        public const string FdOldNumber = "Old_Number";

        public const string FdNewNumber = "New_Number";

        public const string FdConversionStatus = "Conversion_Status";

        public const string FdOldPort = "Old_Port";

        public const string FdOldSetType = "Old_Set_Type";

        public const string FdBuildingName = "Building_Name";

        public const string FdOrganizationName = "Organization_Name";

        public const string FdConvertToExistingVoIPNumber = "Convert_To_Existing_VoIP_Number";

        public const string FdCopyFacilities = "Copy_Facilities";

        public const string FdCopyAccounting = "Copy_Accounting";

        public const string FdMoveEquipment = "Move_Equipment";
    }

    /// <summary>
    /// Adds nothing; all query behaviour is inherited from CommonQuery specialised to this DTO.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TdmToVoipProjectItemsAllData";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// FnProjectGuid(true) returns "TdmToVoipProjectItemsAllData.ProjectGuid". That is the
        /// qualified form for statements that join this view with another source holding a column
        /// of the same name.
        /// </summary>
        public string FnProjectGuid(bool includeTableName = false)
        {
            var fieldName = "ProjectGuid";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnSetMainGuid(bool includeTableName = false)
        {
            var fieldName = "SetMainGuid";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnSelected(bool includeTableName = false)
        {
            var fieldName = "Selected";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnOldNumber(bool includeTableName = false)
        {
            var fieldName = "Old_Number";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnNewNumber(bool includeTableName = false)
        {
            var fieldName = "New_Number";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnConversionStatus(bool includeTableName = false)
        {
            var fieldName = "Conversion_Status";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnOldPort(bool includeTableName = false)
        {
            var fieldName = "Old_Port";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnOldSetType(bool includeTableName = false)
        {
            var fieldName = "Old_Set_Type";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnBuildingName(bool includeTableName = false)
        {
            var fieldName = "Building_Name";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnOrganizationName(bool includeTableName = false)
        {
            var fieldName = "Organization_Name";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Returns "Convert_To_Existing_VoIP_Number", or with includeTableName true the same name
        /// after "TdmToVoipProjectItemsAllData.".
        /// </summary>
        public string FnConvertToExistingVoIPNumber(bool includeTableName = false)
        {
            var fieldName = "Convert_To_Existing_VoIP_Number";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnCopyFacilities(bool includeTableName = false)
        {
            var fieldName = "Copy_Facilities";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        public string FnCopyAccounting(bool includeTableName = false)
        {
            var fieldName = "Copy_Accounting";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// The last Fn method. Adding a column to the view means adding a property with both Column
        /// attributes, a SchemaDef constant and an Fn method here.
        /// </summary>
        public string FnMoveEquipment(bool includeTableName = false)
        {
            var fieldName = "Move_Equipment";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectItemsAllData."+fieldName;
            }
            return fieldName;
        }
    }
}
