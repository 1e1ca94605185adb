/*
 * Describes the PortalWorkPackage view: SchemaName hands out each column name, bare or prefixed
 * with "PortalWorkPackage.", for assembling query text. DTOBasic holds one row, with one property
 * per column mapped through two Column attributes. Query binds CommonQuery's type argument to that
 * row. The only mutable state is the row values in a DTOBasic, which Copy duplicates. Column names
 * live in three places: the Fn literals, the Utilities Column literals and the SchemaDef constants
 * used by the NPoco attributes. A rename touches all three, and property names drop the
 * underscores that column names keep.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalWorkPackage
{   public class SchemaName
    {
	     /// <summary>
	     /// Returns the same text as SchemaDef.TableOrViewName and the NPoco TableName literal; no
	     /// Fn method calls it, each repeats the name as its prefix.
	     /// </summary>
	     public string TableOrViewName()
        {
	        return "PortalWorkPackage";
        }

        /// <summary>
        /// Fn methods return the column name alone by default; passing true prefixes the view name
        /// and a dot, e.g. FnGUID(true) gives "PortalWorkPackage.GUID". Columns such as GUID,
        /// SiteGUID and Status share their names with columns of other views, so the prefixed form
        /// keeps them apart when views are joined.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
	        // The name is plain text with no quoting or brackets, so callers splice it into SQL
	        // unchanged.
	        var fName = "GUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        /// <summary>
        /// Returns "Request_Number" with the column's underscore, although the matching DTOBasic
        /// property is RequestNumber.
        /// </summary>
        public string FnRequestNumber(bool includeTableName = false)
        {
	        var fName = "Request_Number";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
	        var fName = "SiteGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnDescription(bool includeTableName = false)
        {
	        var fName = "Description";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
	        var fName = "SubscriberGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        /// <summary>
        /// Keeps the column's mixed casing, "TCOGuid", rather than the all-capital GUID suffix the
        /// other identifier columns use.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
	        var fName = "TCOGuid";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnContactName(bool includeTableName = false)
        {
	        var fName = "Contact_Name";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnContactPhone(bool includeTableName = false)
        {
	        var fName = "Contact_Phone";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnRequestNotes(bool includeTableName = false)
        {
	        var fName = "Request_Notes";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnProjectCloseDate(bool includeTableName = false)
        {
	        var fName = "Project_Close_Date";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnProjectOpenDate(bool includeTableName = false)
        {
	        var fName = "Project_Open_Date";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        /// <summary>
        /// Returns "OpenDateFormated" spelled as the column is; changing the spelling here alone
        /// would stop it matching SchemaDef and the DTOBasic attributes.
        /// </summary>
        public string FnOpenDateFormated(bool includeTableName = false)
        {
	        var fName = "OpenDateFormated";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnPackageAction(bool includeTableName = false)
        {
	        var fName = "Package_Action";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnPackageName(bool includeTableName = false)
        {
	        var fName = "Package_Name";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnPackageType(bool includeTableName = false)
        {
	        var fName = "Package_Type";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnComponentType(bool includeTableName = false)
        {
	        var fName = "Component_Type";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnPackageComponent(bool includeTableName = false)
        {
	        var fName = "Package_Component";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        /// <summary>
        /// FnRequiresApproval() returns "Requires_Approval", the column behind the bool
        /// RequiresApproval property.
        /// </summary>
        public string FnRequiresApproval(bool includeTableName = false)
        {
	        var fName = "Requires_Approval";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnRequestor(bool includeTableName = false)
        {
	        var fName = "Requestor";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        /// <summary>
        /// PackageGUID, OrderGUID, SetMainGUID, CircuitGUID and CellPhoneGUID each get a method of
        /// the same shape; of these, only PackageGUID is non-nullable on DTOBasic.
        /// </summary>
        public string FnPackageGUID(bool includeTableName = false)
        {
	        var fName = "PackageGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnOrderGUID(bool includeTableName = false)
        {
	        var fName = "OrderGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnSetMainGUID(bool includeTableName = false)
        {
	        var fName = "SetMainGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnCircuitGUID(bool includeTableName = false)
        {
	        var fName = "CircuitGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnCellPhoneGUID(bool includeTableName = false)
        {
	        var fName = "CellPhoneGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnCancelDate(bool includeTableName = false)
        {
	        var fName = "Cancel_Date";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnCompletionDate(bool includeTableName = false)
        {
	        var fName = "Completion_Date";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnBuildingGUID(bool includeTableName = false)
        {
	        var fName = "BuildingGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnCellNumber(bool includeTableName = false)
        {
	        var fName = "Cell_Number";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnCircuit(bool includeTableName = false)
        {
	        var fName = "Circuit";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnTelephoneNumber(bool includeTableName = false)
        {
	        var fName = "Telephone_Number";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        /// <summary>
        /// The method name keeps the column's lower-case form after Fn, so callers write
        /// Fncairsordernumber, not a capitalised name.
        /// </summary>
        public string Fncairsordernumber(bool includeTableName = false)
        {
	        var fName = "cairs_order_number";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnApprovalNotes(bool includeTableName = false)
        {
	        var fName = "Approval_Notes";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnStatus(bool includeTableName = false)
        {
	        var fName = "Status";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        /// <summary>
        /// The digits come straight from the column name, so FnAS5300PhoneGUID(true) yields
        /// "PortalWorkPackage.AS5300PhoneGUID".
        /// </summary>
        public string FnAS5300PhoneGUID(bool includeTableName = false)
        {
	        var fName = "AS5300PhoneGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnCiscoPhoneGUID(bool includeTableName = false)
        {
	        var fName = "CiscoPhoneGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
	        var fName = "OrganizationGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

        /// <summary>
        /// Like every Fn method above, the result depends only on the argument; the class has no
        /// fields, so any instance returns the same strings.
        /// </summary>
        public string FnAccountGUID(bool includeTableName = false)
        {
	        var fName = "AccountGUID";
            if (includeTableName)
                fName = "PortalWorkPackage." + fName;

	        return fName;
        }

	}
	
	 /// <summary>
	 /// The type attributes name the view twice, through SchemaDef.TableOrViewName for TableOrView
	 /// and as a literal for NPoco's TableName. With ExplicitColumns, only properties carrying the
	 /// NPoco Column attribute are mapped.
	 /// </summary>
	 [System.Serializable]
	 [TableOrView(SchemaDef.TableOrViewName)]
	 [Unique.Lib.NPoco.TableName("PortalWorkPackage")]
 	 [ExplicitColumns]
	 public class DTOBasic : IDTOBase , GUIDField
     {

		    /// <summary>
		    /// Each property's first attribute names its column as a literal and the second through
		    /// the matching SchemaDef constant; the two strings are equal for every property here
		    /// and must stay so.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("GUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		    public System.Guid GUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Request_Number")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdRequestNumber)]
		    public string RequestNumber { get; set;

		    }

		    /// <summary>
		    /// SiteGUID is a non-nullable Guid, whereas SubscriberGUID, TCOGuid and most other GUID
		    /// columns below are Guid?, so only the nullable ones can hold no value.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
		    public System.Guid SiteGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Description")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
		    public string Description { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
		    public System.Guid? SubscriberGUID { get; set;

		    }

		    /// <summary>
		    /// The property name matches the column exactly, so no underscore difference is
		    /// involved in mapping TCOGuid.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdTCOGuid)]
		    public System.Guid? TCOGuid { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdContactName)]
		    public string ContactName { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Contact_Phone")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdContactPhone)]
		    public string ContactPhone { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Request_Notes")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdRequestNotes)]
		    public string RequestNotes { get; set;

		    }

		    /// <summary>
		    /// Project_Close_Date is nullable while Project_Open_Date below is not, so a row can
		    /// carry an opening date with no closing date.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("Project_Close_Date")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdProjectCloseDate)]
		    public System.DateTime? ProjectCloseDate { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Project_Open_Date")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdProjectOpenDate)]
		    public System.DateTime ProjectOpenDate { get; set;

		    }

		    /// <summary>
		    /// OpenDateFormated is text, not a DateTime, so it is read as the view returns it and
		    /// is never derived here from ProjectOpenDate.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("OpenDateFormated")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdOpenDateFormated)]
		    public string OpenDateFormated { get; set;

		    }

		    /// <summary>
		    /// Package_Action and Package_Type are bytes, holding 0 to 255, while Component_Type is
		    /// a string.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("Package_Action")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageAction)]
		    public byte PackageAction { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Package_Name")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageName)]
		    public string PackageName { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Package_Type")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageType)]
		    public byte PackageType { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Component_Type")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdComponentType)]
		    public string ComponentType { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Package_Component")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageComponent)]
		    public string PackageComponent { get; set;

		    }

		    /// <summary>
		    /// Requires_Approval is a plain bool with no null state, unlike the nullable GUID and
		    /// date properties.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("Requires_Approval")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdRequiresApproval)]
		    public bool RequiresApproval { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Requestor")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdRequestor)]
		    public string Requestor { get; set;

		    }

		    /// <summary>
		    /// PackageGUID is non-nullable like GUID and SiteGUID, so these three are the Guid
		    /// properties with no null state in the object.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("PackageGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdPackageGUID)]
		    public System.Guid PackageGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("OrderGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdOrderGUID)]
		    public System.Guid? OrderGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdSetMainGUID)]
		    public System.Guid? SetMainGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("CircuitGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitGUID)]
		    public System.Guid? CircuitGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("CellPhoneGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCellPhoneGUID)]
		    public System.Guid? CellPhoneGUID { get; set;

		    }

		    /// <summary>
		    /// Cancel_Date and Completion_Date are both nullable DateTime, so a row can have
		    /// neither, either or both set.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("Cancel_Date")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCancelDate)]
		    public System.DateTime? CancelDate { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Completion_Date")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCompletionDate)]
		    public System.DateTime? CompletionDate { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdBuildingGUID)]
		    public System.Guid? BuildingGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Cell_Number")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCellNumber)]
		    public string CellNumber { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Circuit")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCircuit)]
		    public string Circuit { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Telephone_Number")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdTelephoneNumber)]
		    public string TelephoneNumber { get; set;

		    }

		    /// <summary>
		    /// The property keeps the column's lower-case name, cairsordernumber, unlike the
		    /// capitalised properties around it.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("cairs_order_number")]
		    [Unique.Lib.NPoco.Column(SchemaDef.Fdcairsordernumber)]
		    public string cairsordernumber { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Approval_Notes")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdApprovalNotes)]
		    public string ApprovalNotes { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Status")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdStatus)]
		    public string Status { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("AS5300PhoneGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdAS5300PhoneGUID)]
		    public System.Guid? AS5300PhoneGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("CiscoPhoneGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCiscoPhoneGUID)]
		    public System.Guid? CiscoPhoneGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
		    public System.Guid? OrganizationGUID { get; set;

		    }

		    /// <summary>
		    /// AccountGUID is the last mapped column. Adding a column means adding a property here
		    /// with both attributes, a SchemaDef constant and, for query text, an Fn method.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("AccountGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdAccountGUID)]
		    public System.Guid? AccountGUID { get; set;

		    }
		
        /// Shallow copy
        public DTOBasic Copy()
        {
            // MemberwiseClone copies each property value into a new DTOBasic. Every property is a
            // Guid, Guid?, DateTime, DateTime?, byte, bool or string, and strings are immutable,
            // so setting a property on the copy leaves the original unchanged.
            var newItem = (DTOBasic)MemberwiseClone();
            
            return newItem;
        }

    }
	

    /// <summary>
    /// Query only binds CommonQuery's type argument to this DTOBasic. The names Query, DTOBasic and
    /// SchemaName repeat in other view namespaces, so referring to two views at once needs
    /// namespace qualification.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
	    public Query() { }
    }
}
