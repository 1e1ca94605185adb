/*
 * Describes the AccountConsolidatedList view. SchemaName returns its column names, optionally
 * qualified with the view name, and DTOBasic maps one row of the view to typed properties. Query
 * specializes CommonQuery for those rows. The view name appears as a literal in three places,
 * _tableOrViewName and the two class attributes on DTOBasic, and all three must stay equal.
 */
using System;
using Unique.Utilities.DTO.Reflection; 
using Unique.CoreBase; 
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.AccountConsolidatedList
{
    public class SchemaName
    {
        /// <summary>
        /// This private constant feeds TableOrViewName() and the qualified form of every Fn method,
        /// but not the attributes on DTOBasic.
        /// </summary>
        const string _tableOrViewName = "AccountConsolidatedList";

        public string TableOrViewName()
        {
            return _tableOrViewName;
        }

        #region TableFieldNames
        /// <summary>
        /// FnGUID() returns "GUID" and FnGUID(true) returns "AccountConsolidatedList.GUID". Each Fn
        /// method below applies the same rule to its own column and adds no quoting.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fn = "GUID";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            string fn = "Account_Number";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnSubscriber(bool includeTableName = false)
        {
            string fn = "Subscriber";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string fn = "SubscriberGUID";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        /// <summary>
        /// The literal is "TCOGuid", cased differently from the other GUID columns; hand-built SQL
        /// must match it.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string fn = "TCOGuid";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnOrganizationLevel(bool includeTableName = false)
        {
            string fn = "Organization_Level";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnOrganizationName(bool includeTableName = false)
        {
            string fn = "Organization_Name";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnSite(bool includeTableName = false)
        {
            string fn = "Site";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnOrgGUID(bool includeTableName = false)
        {
            string fn = "OrgGUID";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string fn = "SiteGUID";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnAccountType(bool includeTableName = false)
        {
            string fn = "Account_Type";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnMissionFunded(bool includeTableName = false)
        {
            string fn = "Mission_Funded";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        public string FnCategoryGUID(bool includeTableName = false)
        {
            string fn = "CategoryGUID";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }

        /// <summary>
        /// Qualified, this gives "AccountConsolidatedList.Precedence".
        /// </summary>
        public string FnPrecedence(bool includeTableName = false)
        {
            string fn = "Precedence";
            if (includeTableName) fn = _tableOrViewName + "." + fn; 
            return fn;
        }
        #endregion

    }

    /// <summary>
    /// The view name is written here as a literal rather than a shared constant, so renaming the
    /// view requires editing these two attributes and _tableOrViewName together. ExplicitColumns
    /// makes NPoco map only properties marked with its Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("AccountConsolidatedList")] 
    [TableName("AccountConsolidatedList")]
    [ExplicitColumns]
    public  class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Each property pairs an NPoco Column attribute with a reflection Column attribute, and
        /// both must carry the same literal as the matching Fn method in SchemaName.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Account_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
		public String AccountNumber { get; set; }

        [Unique.Lib.NPoco.Column("Subscriber")]
		[Unique.Utilities.DTO.Reflection.Column("Subscriber")]
		public String Subscriber { get; set; }

        /// <summary>
        /// Every GUID-valued property here except GUID itself is Guid?, so a row may leave the
        /// subscriber, TCO, organization, site or category ids null.
        /// </summary>
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

        [Unique.Lib.NPoco.Column("TCOGuid")]
		[Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
		public Guid? TCOGuid { get; set; }

        [Unique.Lib.NPoco.Column("Organization_Level")]
		[Unique.Utilities.DTO.Reflection.Column("Organization_Level")]
		public Byte? OrganizationLevel { get; set; }

        [Unique.Lib.NPoco.Column("Organization_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		public String OrganizationName { get; set; }

        [Unique.Lib.NPoco.Column("Site")]
		[Unique.Utilities.DTO.Reflection.Column("Site")]
		public String Site { get; set; }

        [Unique.Lib.NPoco.Column("OrgGUID")]
		[Unique.Utilities.DTO.Reflection.Column("OrgGUID")]
		public Guid? OrgGUID { get; set; }

        [Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		public Guid? SiteGUID { get; set; }

        /// <summary>
        /// AccountType, MissionFunded and Precedence are non-nullable, so these properties cannot
        /// represent null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Account_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Account_Type")]
		public Byte AccountType { get; set; }

        [Unique.Lib.NPoco.Column("Mission_Funded")]
		[Unique.Utilities.DTO.Reflection.Column("Mission_Funded")]
		public Boolean MissionFunded { get; set; }

        [Unique.Lib.NPoco.Column("CategoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CategoryGUID")]
		public Guid? CategoryGUID { get; set; }

        [Unique.Lib.NPoco.Column("Precedence")]
		[Unique.Utilities.DTO.Reflection.Column("Precedence")]
		public Int32 Precedence { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. With only value types and immutable strings as
        /// properties, changing the copy's properties leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        { return (DTOBasic)MemberwiseClone(); }
    }

    /// <summary>
    /// Fixes CommonQuery's type argument to this view's DTOBasic; the body is empty.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
