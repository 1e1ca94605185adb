/*
 * Maps rows of TdmToVoipProjectToSwitch, a project name with four Guid columns, into DTOBasic and
 * exposes the column names for query building. The Column attribute pairs drive mapping, and Query
 * inherits everything from CommonQuery for DTOBasic. SchemaDef and SchemaName repeat each name as
 * a constant and as a method with an optional view-name prefix. The copies are independent, so a
 * rename must be made in every place.
 */
namespace Unique.DTO.View.TdmToVoipProjectToSwitch
{
    using Lib.NPoco;
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.Xml.Serialization;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    [System.Serializable()]
    [TableOrViewAttribute("TdmToVoipProjectToSwitch")]
    [TableName("TdmToVoipProjectToSwitch")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Project_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Project_Name")]
        public string ProjectName { get; set; }

        /// <summary>
        /// From_SwitchGuid and To_SwitchGuid mix an underscore prefix with a run-together
        /// "SwitchGuid". The property drops the underscore, so SQL must use the SchemaDef or
        /// SchemaName spelling.
        /// </summary>
        [Unique.Lib.NPoco.Column("From_SwitchGuid")]
        [Unique.Utilities.DTO.Reflection.Column("From_SwitchGuid")]
        public System.Guid FromSwitchGuid { get; set; }

        [Unique.Lib.NPoco.Column("To_SwitchGuid")]
        [Unique.Utilities.DTO.Reflection.Column("To_SwitchGuid")]
        public System.Guid ToSwitchGuid { get; set; }

        /// <summary>
        /// Both association columns are non-nullable Guids, so the DTO always holds a value for
        /// each and cannot express that none was set.
        /// </summary>
        [Unique.Lib.NPoco.Column("Association_Set_For_New")]
        [Unique.Utilities.DTO.Reflection.Column("Association_Set_For_New")]
        public System.Guid AssociationSetForNew { get; set; }

        [Unique.Lib.NPoco.Column("Association_Set_For_Existing")]
        [Unique.Utilities.DTO.Reflection.Column("Association_Set_For_Existing")]
        public System.Guid AssociationSetForExisting { get; set; }

        /// <summary>
        /// Shallow copy; with only Guid and string members, the copy shares nothing mutable with
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class SchemaDef
    {
        public const string TableOrViewName = "TdmToVoipProjectToSwitch";

        public const string FdGUID = "GUID";

        public const string FdProjectName = "Project_Name";

        public const string FdFromSwitchGuid = "From_SwitchGuid";

        public const string FdToSwitchGuid = "To_SwitchGuid";

        public const string FdAssociationSetForNew = "Association_Set_For_New";

        public const string FdAssociationSetForExisting = "Association_Set_For_Existing";
    }

    /// <summary>
    /// Query has no members of its own and relies wholly on CommonQuery for DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TdmToVoipProjectToSwitch";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectToSwitch."+fieldName;
            }
            return fieldName;
        }

        public string FnProjectName(bool includeTableName = false)
        {
            var fieldName = "Project_Name";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectToSwitch."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// FnFromSwitchGuid(true) yields "TdmToVoipProjectToSwitch.From_SwitchGuid". The prefix
        /// literal must stay equal to TableOrViewName().
        /// </summary>
        public string FnFromSwitchGuid(bool includeTableName = false)
        {
            var fieldName = "From_SwitchGuid";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectToSwitch."+fieldName;
            }
            return fieldName;
        }

        public string FnToSwitchGuid(bool includeTableName = false)
        {
            var fieldName = "To_SwitchGuid";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectToSwitch."+fieldName;
            }
            return fieldName;
        }

        public string FnAssociationSetForNew(bool includeTableName = false)
        {
            var fieldName = "Association_Set_For_New";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectToSwitch."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Like every Fn method here, builds a new string per call and keeps no state, so one
        /// SchemaName instance can serve any number of callers.
        /// </summary>
        public string FnAssociationSetForExisting(bool includeTableName = false)
        {
            var fieldName = "Association_Set_For_Existing";
            if (includeTableName)
            {
                fieldName = "TdmToVoipProjectToSwitch."+fieldName;
            }
            return fieldName;
        }
    }
}
