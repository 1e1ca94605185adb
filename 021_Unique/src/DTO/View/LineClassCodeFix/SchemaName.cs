/*
 * Maps the LineClassCodeFix view to C#. SchemaName returns its column names bare or prefixed with
 * "LineClassCodeFix.", DTOBasic holds one row, and Query ties the shared query base to DTOBasic.
 * The column names are repeated in the literals, in the Column attributes and in SchemaDef, so all
 * three must change together.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.LineClassCodeFix
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "LineClassCodeFix";
        }
        /// <summary>
        /// Each Fn method here prefixes the literal "LineClassCodeFix." rather than calling
        /// TableOrViewName(). For example, FnDirectoryNumber(true) gives
        /// "LineClassCodeFix.Directory_Number".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName)
            { fieldName = "LineClassCodeFix." + fieldName; }
            return fieldName;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = "SwitchGUID";
            if (includeTableName)
            { fieldName = "LineClassCodeFix." + fieldName; }
            return fieldName;
        }

        public string FnClassOfServiceGUID(bool includeTableName = false)
        {
            string fieldName = "ClassOfServiceGUID";
            if (includeTableName)
            { fieldName = "LineClassCodeFix." + fieldName; }
            return fieldName;
        }

        public string FnClassOfRestrictionGUID(bool includeTableName = false)
        {
            string fieldName = "ClassOfRestrictionGUID";
            if (includeTableName)
            { fieldName = "LineClassCodeFix." + fieldName; }
            return fieldName;
        }

        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string fieldName = "Directory_Number";
            if (includeTableName)
            { fieldName = "LineClassCodeFix." + fieldName; }
            return fieldName;
        }

        public string FnButtonNumber(bool includeTableName = false)
        {
            string fieldName = "Button_Number";
            if (includeTableName)
            { fieldName = "LineClassCodeFix." + fieldName; }
            return fieldName;
        }
    }
    /// <summary>
    /// Holds one row of the view. Only GUID and ButtonNumber are non-nullable; the three other
    /// GUIDs are Guid?, and DirectoryNumber is a string.
    /// </summary>
    [Serializable]
    [TableOrView("LineClassCodeFix")]
    [TableName("LineClassCodeFix")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceGUID")]
        [Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
        public Guid? ClassOfServiceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionGUID")]
        [Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
        public Guid? ClassOfRestrictionGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        /// <summary>
        /// Button_Number is a byte here but an int? in ListAllDeviceNumbers. Moving a value from
        /// there into this property needs an explicit cast, and the value must fit in 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public byte ButtonNumber { get; set; }



        /// <summary>
        /// Makes a shallow copy through MemberwiseClone. Every property is a value type or an
        /// immutable string, so the copy is fully independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    /// <summary>
    /// Empty subclass; all query behaviour is inherited from CommonQuery, with DTOBasic as the row
    /// type.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }



}
