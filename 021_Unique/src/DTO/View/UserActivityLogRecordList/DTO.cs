/*
 * Maps rows of the UserActivityLogRecordList view onto DTOBasic objects. Column names live as
 * constants in SchemaDef, and the property attributes use those constants to bind each property to
 * its column. Query fixes CommonQuery's row type to DTOBasic.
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

namespace Unique.DTO.View.UserActivityLogRecordList
{

#pragma warning disable 1591 

    /// <summary>
    /// There are ten column constants, one for each DTOBasic property. They are const so the Column
    /// attributes can take them as arguments.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "UserActivityLogRecordList";
		public const string FdGUID = "GUID";
		public const string FdRelatedGUID = "RelatedGUID";
		public const string FdActionName = "Action_Name";
		public const string FdActionKey = "Action_Key";
		public const string FdActivityDate = "Activity_Date";
		public const string FdUserGUID = "UserGUID";
		public const string FdFirstName = "First_Name";
		public const string FdLastName = "Last_Name";
		public const string FdEmailAddress = "Email_Address";
		public const string FdWorkOrderNumber = "WorkOrderNumber";
    }

#region [[ DTO ]]

    /// <summary>
    /// The view name is repeated as a literal in TableOrView, TableName and
    /// SchemaDef.TableOrViewName, and all three must agree. ExplicitColumns stops NPoco from
    /// mapping any property that lacks its Column attribute.
    /// </summary>
    [TableOrView("UserActivityLogRecordList")]
    [TableName("UserActivityLogRecordList")]
	[Serializable]
    [ExplicitColumns]
    public class DTOBasic : 
        IDTOBase
        , 
        GUIDField
    {


        #region Field Properties
        /// <summary>
        /// GUID, RelatedGUID and UserGUID are non-nullable Guids, so unassigned ones read as
        /// Guid.Empty. ActivityDate likewise defaults to DateTime.MinValue.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }
        /// <summary>
        /// Each property pairs an NPoco and a reflection Column attribute that name the same
        /// SchemaDef constant. Add both to any new property.
        /// </summary>
        [Unique.Lib.NPoco.Column(SchemaDef.FdRelatedGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRelatedGUID)]
		public System.Guid RelatedGUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdActionName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdActionName)]
		public string ActionName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdActionKey)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdActionKey)]
		public string ActionKey { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdActivityDate)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdActivityDate)]
		public System.DateTime ActivityDate { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserGUID)]
		public System.Guid UserGUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFirstName)]
		public string FirstName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastName)]
		public string LastName { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdEmailAddress)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailAddress)]
		public string EmailAddress { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdWorkOrderNumber)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkOrderNumber)]
		public string WorkOrderNumber { get; set; }
		
        #endregion Field Properties

        #region [[ FunctionsCustomizable ]]
        /// <summary>
        /// Makes a shallow copy. All fields are value types or immutable strings, so the copy and
        /// the original never share mutable state.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
        #endregion [[ FunctionsCustomizable ]]

    } // end public class DTOBasic : IDTOBase

#endregion [[ DTO ]]

#region [[ Query ]]

    /// <summary>
    /// Sets the row type of CommonQuery to DTOBasic and adds no members.
    /// </summary>
    public class Query : DAODataCommand.CommonQuery<DTOBasic> { }

#endregion [[ Query ]]

}

#pragma warning restore 1591 
