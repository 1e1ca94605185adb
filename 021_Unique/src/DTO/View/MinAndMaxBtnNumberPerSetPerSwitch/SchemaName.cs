/*
 * Maps the MinAndMaxBtnNumberPerSetPerSwitch view, which has a GUID, a SwitchGUID and two
 * button-number columns, MinBtnNumber and MaxBtnNumber. SchemaName returns those names bare or
 * prefixed with the view name, DTOBasic holds one row, and Query binds the shared query base to
 * it. No SchemaDef constants are given for this view, so the literals here and in the Column
 * attributes are the places to keep in step.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.MinAndMaxBtnNumberPerSetPerSwitch
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "MinAndMaxBtnNumberPerSetPerSwitch";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName)
            { fieldName = "MinAndMaxBtnNumberPerSetPerSwitch." + fieldName; }
            return fieldName;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = "SwitchGUID";
            if (includeTableName)
            { fieldName = "MinAndMaxBtnNumberPerSetPerSwitch." + fieldName; }
            return fieldName;
        }

        /// <summary>
        /// These column names have no underscores, unlike most columns in the other views. For
        /// example, FnMinBtnNumber(true) gives "MinAndMaxBtnNumberPerSetPerSwitch.MinBtnNumber".
        /// </summary>
        public string FnMinBtnNumber(bool includeTableName = false)
        {
            string fieldName = "MinBtnNumber";
            if (includeTableName)
            { fieldName = "MinAndMaxBtnNumberPerSetPerSwitch." + fieldName; }
            return fieldName;
        }

        public string FnMaxBtnNumber(bool includeTableName = false)
        {
            string fieldName = "MaxBtnNumber";
            if (includeTableName)
            { fieldName = "MinAndMaxBtnNumberPerSetPerSwitch." + fieldName; }
            return fieldName;
        }

    }
    [Serializable]
    [TableOrView("MinAndMaxBtnNumberPerSetPerSwitch")]
    [TableName("MinAndMaxBtnNumberPerSetPerSwitch")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        /// <summary>
        /// MinBtnNumber and MaxBtnNumber are Int16?, so each may be null and holds -32768 to 32767.
        /// They widen implicitly to the int? used for Button_Number in ListAllDeviceNumbers.
        /// Assigning them to the byte in LineClassCodeFix needs an explicit cast.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("MinBtnNumber")]
        [Unique.Lib.NPoco.Column("MinBtnNumber")]
        public Int16? MinBtnNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("MaxBtnNumber")]
        [Unique.Lib.NPoco.Column("MaxBtnNumber")]
        public Int16? MaxBtnNumber { get; set; }



        /// <summary>
        /// Makes a shallow copy. All members are value types, so the clone is fully independent of
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    /// <summary>
    /// Inherits all its behaviour from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }



}
