/*
 * Maps rows of the UserActivityLogRecordDetailList view onto DTOBasic objects. SchemaDef holds the
 * view and column names as constants, and DTOBasic binds each property to one of those names
 * through its attributes. Query closes the generic CommonQuery over DTOBasic. Property and column
 * names differ, for example ActionName against Action_Name, so the attributes decide the mapping,
 * not the property names.
 */
#region [[ Using ]]

using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;

#endregion [[ Using ]]

namespace Unique.DTO.View.UserActivityLogRecordDetailList
{

#pragma warning disable 1591 

    /// <summary>
    /// There are twelve column constants, one for each DTOBasic property. They are const because
    /// the Column attributes below need compile-time constant arguments.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "UserActivityLogRecordDetailList";
		public const string FdGUID = "GUID";
		public const string FdActionName = "Action_Name";
		public const string FdCustomFieldName = "Custom_Field_Name";
		public const string FdOldValue = "Old_Value";
		public const string FdNewValue = "New_Value";
		public const string FdUserName = "User_Name";
		public const string FdLastName = "Last_Name";
		public const string FdFirstName = "First_Name";
		public const string FdActivityDate = "Activity_Date";
		public const string FdSource = "Source";
		public const string FdWorkOrderNumber = "WorkOrderNumber";
		public const string FdRelatedGUID = "RelatedGUID";
    }

#region [[ DTO ]]

    /// <summary>
    /// The view name is written as a literal in both of these attributes and again in
    /// SchemaDef.TableOrViewName, so a rename must change all three. Under NPoco's ExplicitColumns,
    /// only properties that carry its Column attribute are mapped.
    /// </summary>
    [TableOrView("UserActivityLogRecordDetailList")]
    [TableName("UserActivityLogRecordDetailList")]
	[Serializable]
    [ExplicitColumns]
    public class DTOBasic : 
        IDTOBase
        , 
        GUIDField
    {


        #region Field Properties
        /// <summary>
        /// Every property carries both the NPoco and the reflection Column attribute, each naming
        /// the same SchemaDef constant. Give any new property both attributes.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdActionName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdActionName)]
		public string ActionName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdCustomFieldName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomFieldName)]
		public string CustomFieldName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdOldValue)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOldValue)]
		public string OldValue { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdNewValue)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNewValue)]
		public string NewValue { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserName)]
		public string UserName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastName)]
		public string LastName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFirstName)]
		public string FirstName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdActivityDate)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdActivityDate)]
		public System.DateTime ActivityDate { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdSource)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSource)]
		public string Source { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdWorkOrderNumber)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkOrderNumber)]
		public string WorkOrderNumber { get; set; }
        /// <summary>
        /// This is a non-nullable Guid, like GUID. An instance built in code and never assigned
        /// holds Guid.Empty here, not null.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdRelatedGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRelatedGUID)]
		public System.Guid RelatedGUID { get; set; }
		
        #endregion Field Properties

        #region [[ FunctionsCustomizable ]]
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every field here is a value type or an immutable
        /// string, so changes to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
        #endregion [[ FunctionsCustomizable ]]

    } // end public class DTOBasic : IDTOBase

#endregion [[ DTO ]]

#region [[ Query ]]

    /// <summary>
    /// Adds no members of its own. It only fixes CommonQuery's row type as DTOBasic.
    /// </summary>
    public class Query : DAODataCommand.CommonQuery<DTOBasic> { }

#endregion [[ Query ]]

}

#pragma warning restore 1591 
