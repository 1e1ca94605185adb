/*
 * Maps the SpTroubleTickets view. SchemaName hands out column names as strings, bare or qualified
 * with the view name. DTOBasic holds one row, with each property tagged by both the NPoco column
 * attribute and the reflection ColumnName attribute, and Query ties the shared CommonQuery generic
 * to that DTO. Every column string appears in SchemaDef, in a SchemaName method and twice on the
 * matching property, so adding or renaming a column means editing all four places. Apart from
 * GUID, every property can hold null.
 */
using System;
using System.ComponentModel.DataAnnotations;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
// use self - define
using TableOrViewName=Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using ColumnName=Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.SpTroubleTickets
{
	/// <summary>
	/// Has no fields; its methods are instance members, so callers create an instance before asking
	/// for names.
	/// </summary>
	public class SchemaName
	{

        /// <summary>
        /// Returns the bare view name; each Fn method hard-codes the same text plus a dot as its
        /// prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "SpTroubleTickets";
        }
        /// <summary>
        /// When includeTableName is false the bare column name is returned; when it is true the
        /// view name and a dot are prepended, so FnGUID(true) yields "SpTroubleTickets.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {            
            string retVal = "GUID";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnTCOGuid(bool includeTableName = false)
        {            
            string retVal = "TCOGuid";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnOrderNumber(bool includeTableName = false)
        {            
            string retVal = "Order_Number";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnRecordGUID(bool includeTableName = false)
        {            
            string retVal = "RecordGUID";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnComponentType(bool includeTableName = false)
        {            
            string retVal = "ComponentType";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnCurrentStatus(bool includeTableName = false)
        {            
            string retVal = "Current_Status";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnComponentTypeName(bool includeTableName = false)
        {            
            string retVal = "ComponentTypeName";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        /// <summary>
        /// The column keeps its underscores even though the method name drops them:
        /// FnComponentNumberorName(true) returns "SpTroubleTickets.Component_Number_or_Name".
        /// </summary>
        public string FnComponentNumberorName(bool includeTableName = false)
        {            
            string retVal = "Component_Number_or_Name";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        /// <summary>
        /// FormattedOpenDate is read into a string property while Open_Date maps to a nullable
        /// DateTime, so these two methods name different columns of different types.
        /// </summary>
        public string FnFormattedOpenDate(bool includeTableName = false)
        {            
            string retVal = "FormattedOpenDate";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnOpenDate(bool includeTableName = false)
        {            
            string retVal = "Open_Date";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnFormattedCloseDate(bool includeTableName = false)
        {            
            string retVal = "FormattedCloseDate";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnCloseDate(bool includeTableName = false)
        {            
            string retVal = "Close_Date";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnPortalRequest(bool includeTableName = false)
        {            
            string retVal = "Portal_Request";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnWorkFlowName(bool includeTableName = false)
        {            
            string retVal = "WorkFlow_Name";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnContactName(bool includeTableName = false)
        {            
            string retVal = "Contact_Name";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnContactPhone(bool includeTableName = false)
        {            
            string retVal = "Contact_Phone";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnAccountGUID(bool includeTableName = false)
        {            
            string retVal = "AccountGUID";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
        public string FnPortalCreatedBySubscriberGUID(bool includeTableName = false)
        {            
            string retVal = "Portal_Created_By_Subscriber_GUID";
            if (includeTableName == true) retVal = "SpTroubleTickets." + retVal;
            return retVal;
        }
    }


    /// <summary>
    /// Row object for the view. TableName and TableOrView both name SpTroubleTickets, and with
    /// ExplicitColumns each property is tied to its column by attribute, which is needed because
    /// names such as Order_Number differ from OrderNumber.
    /// </summary>
    [Serializable]
    [TableName("SpTroubleTickets")]
    [ExplicitColumns]
    [TableOrView("SpTroubleTickets")]
    public class DTOBasic : IDTOBase, GUIDField
    {
		/// <summary>
		/// GUID is the only non-nullable property, so a new instance holds Guid.Empty here until it
		/// is set.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
        [ColumnName("GUID")]
        public System.Guid GUID { get; set; }
		/// <summary>
		/// TCOGuid keeps its mixed-case spelling in both the column attribute and the property
		/// name.
		/// </summary>
		[Unique.Lib.NPoco.Column("TCOGuid")]
        [ColumnName("TCOGuid")]
        public System.Guid? TCOGuid { get; set; }
		[Unique.Lib.NPoco.Column("Order_Number")]
        [ColumnName("Order_Number")]
        public string OrderNumber { get; set; }
		[Unique.Lib.NPoco.Column("RecordGUID")]
        [ColumnName("RecordGUID")]
        public System.Guid? RecordGUID { get; set; }
		/// <summary>
		/// Nullable byte: either a value from 0 to 255 or null.
		/// </summary>
		[Unique.Lib.NPoco.Column("ComponentType")]
        [ColumnName("ComponentType")]
        public byte? ComponentType { get; set; }
		[Unique.Lib.NPoco.Column("Current_Status")]
        [ColumnName("Current_Status")]
        public string CurrentStatus { get; set; }
		[Unique.Lib.NPoco.Column("ComponentTypeName")]
        [ColumnName("ComponentTypeName")]
        public string ComponentTypeName { get; set; }
		[Unique.Lib.NPoco.Column("Component_Number_or_Name")]
        [ColumnName("Component_Number_or_Name")]
        public string ComponentNumberorName { get; set; }
		/// <summary>
		/// Text form of the open date, kept separate from the DateTime in OpenDate; nothing here
		/// converts one into the other.
		/// </summary>
		[Unique.Lib.NPoco.Column("FormattedOpenDate")]
        [ColumnName("FormattedOpenDate")]
        public string FormattedOpenDate { get; set; }
		[Unique.Lib.NPoco.Column("Open_Date")]
        [ColumnName("Open_Date")]
        public System.DateTime? OpenDate { get; set; }
		[Unique.Lib.NPoco.Column("FormattedCloseDate")]
        [ColumnName("FormattedCloseDate")]
        public string FormattedCloseDate { get; set; }
		[Unique.Lib.NPoco.Column("Close_Date")]
        [ColumnName("Close_Date")]
        public System.DateTime? CloseDate { get; set; }
		/// <summary>
		/// Portal_Request is held as a string, not a bool.
		/// </summary>
		[Unique.Lib.NPoco.Column("Portal_Request")]
        [ColumnName("Portal_Request")]
        public string PortalRequest { get; set; }
		[Unique.Lib.NPoco.Column("WorkFlow_Name")]
        [ColumnName("WorkFlow_Name")]
        public string WorkFlowName { get; set; }
		/// <summary>
		/// Contact_Phone is plain text, so no phone format is imposed on what is read.
		/// </summary>
		[Unique.Lib.NPoco.Column("Contact_Name")]
        [ColumnName("Contact_Name")]
        public string ContactName { get; set; }
		[Unique.Lib.NPoco.Column("Contact_Phone")]
        [ColumnName("Contact_Phone")]
        public string ContactPhone { get; set; }
		/// <summary>
		/// AccountGUID and PortalCreatedBySubscriberGUID are nullable Guids, so a new instance
		/// starts with null in each.
		/// </summary>
		[Unique.Lib.NPoco.Column("AccountGUID")]
        [ColumnName("AccountGUID")]
        public System.Guid? AccountGUID { get; set; }
		[Unique.Lib.NPoco.Column("Portal_Created_By_Subscriber_GUID")]
        [ColumnName("Portal_Created_By_Subscriber_GUID")]
        public System.Guid? PortalCreatedBySubscriberGUID { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. All properties are value types, nullable value types
        /// or strings, so editing the copy does not change the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }



    /// <summary>
    /// Has no members of its own; it only fixes CommonQuery's type argument to DTOBasic from this
    /// namespace.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
