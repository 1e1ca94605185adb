/*
 * Describes the ConfiguredSetsLocation view in two ways: as column-name constants with prefixing
 * helpers, and as a row object mapped through attributes. SchemaDef and SchemaName give query code
 * the names, either bare or prefixed with the view name, and SchemaName keeps no state. DTOBasic
 * carries one property per SchemaDef column constant. Each property is tied to its column by
 * attributes that use the same underscored strings as the constants. Query specialises CommonQuery
 * for DTOBasic, which links the row type to that shared query base. Renaming a column means
 * changing both the constant and the matching pair of Column attributes, because nothing here
 * derives one from the other.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

// WARNING: This file is auto-generated.  Any manual edits to this file are subject to being overwritten upon the next auto-generate operation.


// DO NOT MODIFY THESE DOCUMENTS, IF NECESSARY --> CHANGE THE GENERATOR TEMPLATES AND RE-RUN THE GENERATOR

// @formatter:off

namespace Unique.DTO.View.ConfiguredSetsLocation
{

    /// <summary>
    /// The constant values match, one for one, the strings in DTOBasic's Column attributes. For
    /// example, FdTroubleRestorationPriority and the TroubleRestorationPriority property both use
    /// "Trouble_Restoration_Priority".
    /// </summary>
    public class SchemaDef
    {
      /// <summary>
      /// This is the same text that appears in the TableOrView and NPoco TableName attributes on
      /// DTOBasic and in the prefix of each SchemaName method; all of them must agree.
      /// </summary>
      public const string TableOrViewName = "ConfiguredSetsLocation";
	  		
			/* GUID info */
			public const string FdGUID = "GUID";
		
			/* SiteGUID info */
			public const string FdSiteGUID = "SiteGUID";
		
			/* OrganizationGUID info */
			public const string FdOrganizationGUID = "OrganizationGUID";
		
			/* BuildingName info */
			public const string FdBuildingName = "Building_Name";
		
			/* DirectoryBuildingName info */
			public const string FdDirectoryBuildingName = "Directory_Building_Name";
		
			/* Floor info */
			public const string FdFloor = "Floor";
		
			/* Room info */
			public const string FdRoom = "Room";
		
			/* Jack info */
			public const string FdJack = "Jack";
		
			/* FirstConnection info */
			public const string FdFirstConnection = "First_Connection";
		
			/* FirstPair info */
			public const string FdFirstPair = "First_Pair";
		
			/* PrimaryNumber info */
			public const string FdPrimaryNumber = "Primary_Number";
		
			/* PortName info */
			public const string FdPortName = "Port_Name";
		
			/* SwitchGUID info */
			public const string FdSwitchGUID = "SwitchGUID";
		
			/* Site info */
			public const string FdSite = "Site";
		
			/* SwitchName info */
			public const string FdSwitchName = "Switch_Name";
		
			/* OrganizationName info */
			public const string FdOrganizationName = "Organization_Name";
		
			/* TroubleRestorationPriority info */
			public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
		
			/* EmergencyLocationExtension info */
			public const string FdEmergencyLocationExtension = "Emergency_Location_Extension";
		
			/* EmergencyLocationBuilding info */
			public const string FdEmergencyLocationBuilding = "Emergency_Location_Building";
		
			/* EmergencyLocationFloor info */
			public const string FdEmergencyLocationFloor = "Emergency_Location_Floor";
		
			/* EmergencyLocationRoom info */
			public const string FdEmergencyLocationRoom = "Emergency_Location_Room";
		
    }

    /// <summary>
    /// Has no fields, so any instance gives the same answers. Its methods only read SchemaDef
    /// constants and add a prefix when asked to.
    /// </summary>
    public class SchemaName
    {
       public String TableOrViewName() { return SchemaDef.TableOrViewName; }

       /// <summary>
       /// Returns the bare column name by default. When includeTableName is true, the view name and
       /// a dot are put in front to make a qualified name.
       /// </summary>
       public String FnGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdGUID;
		 // The prefix is typed as a literal and not built from SchemaDef.TableOrViewName. The two
		 // must be kept the same by hand.
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnSiteGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdSiteGUID;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnOrganizationGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdOrganizationGUID;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnBuildingName(bool includeTableName = false) {
		 var rc = SchemaDef.FdBuildingName;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnDirectoryBuildingName(bool includeTableName = false) {
		 var rc = SchemaDef.FdDirectoryBuildingName;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnFloor(bool includeTableName = false) {
		 var rc = SchemaDef.FdFloor;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnRoom(bool includeTableName = false) {
		 var rc = SchemaDef.FdRoom;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnJack(bool includeTableName = false) {
		 var rc = SchemaDef.FdJack;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnFirstConnection(bool includeTableName = false) {
		 var rc = SchemaDef.FdFirstConnection;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   /// <summary>
	   /// An example of the name differing from the column: FnFirstPair() returns "First_Pair" and
	   /// FnFirstPair(true) returns "ConfiguredSetsLocation.First_Pair".
	   /// </summary>
	   public String FnFirstPair(bool includeTableName = false) {
		 var rc = SchemaDef.FdFirstPair;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnPrimaryNumber(bool includeTableName = false) {
		 var rc = SchemaDef.FdPrimaryNumber;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnPortName(bool includeTableName = false) {
		 var rc = SchemaDef.FdPortName;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnSwitchGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdSwitchGUID;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnSite(bool includeTableName = false) {
		 var rc = SchemaDef.FdSite;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnSwitchName(bool includeTableName = false) {
		 var rc = SchemaDef.FdSwitchName;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnOrganizationName(bool includeTableName = false) {
		 var rc = SchemaDef.FdOrganizationName;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnTroubleRestorationPriority(bool includeTableName = false) {
		 var rc = SchemaDef.FdTroubleRestorationPriority;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnEmergencyLocationExtension(bool includeTableName = false) {
		 var rc = SchemaDef.FdEmergencyLocationExtension;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnEmergencyLocationBuilding(bool includeTableName = false) {
		 var rc = SchemaDef.FdEmergencyLocationBuilding;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   public String FnEmergencyLocationFloor(bool includeTableName = false) {
		 var rc = SchemaDef.FdEmergencyLocationFloor;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

	   /// <summary>
	   /// The last accessor. FnEmergencyLocationRoom(true) returns
	   /// "ConfiguredSetsLocation.Emergency_Location_Room".
	   /// </summary>
	   public String FnEmergencyLocationRoom(bool includeTableName = false) {
		 var rc = SchemaDef.FdEmergencyLocationRoom;
		 if(includeTableName) rc = "ConfiguredSetsLocation."+rc;
		 return rc;        
       }

    }

  /// <summary>
  /// One row of the view. It is marked [Serializable], so the runtime serializer can handle it, and
  /// every property is a Guid, Guid?, String or Int32?. ExplicitColumns makes NPoco map only the
  /// members that carry its Column attribute, which means a new property is ignored by NPoco until
  /// it is given one. GUID and SiteGUID are not nullable, so a freshly built instance holds
  /// Guid.Empty in them. OrganizationGUID, SwitchGUID and FirstPair are nullable and start out
  /// null, as do all the strings.
  /// </summary>
  [Serializable]
  [TableOrView("ConfiguredSetsLocation")]
  [Lib.NPoco.TableName("ConfiguredSetsLocation"), Lib.NPoco.ExplicitColumns]
  public class DTOBasic: IDTOBase, GUIDField 
  {
    /*
     * PUBLIC PROPERTIES
     */

    /* GUID (STANDARD FIELD) ------------------------------------------------------------ */
    [Column("GUID")]
    [Lib.NPoco.Column("GUID")]
    public Guid GUID { get; set; }
    
    /* SiteGUID (Uid) ------------------------------------------------------------ */
    [Column("SiteGUID")]
    [Lib.NPoco.Column("SiteGUID")]
    public Guid SiteGUID { get; set; }
    
    /* OrganizationGUID (Uid) ------------------------------------------------------------ */
    [Column("OrganizationGUID")]
    [Lib.NPoco.Column("OrganizationGUID")]
    public Guid? OrganizationGUID { get; set; }
    
    /* BuildingName (String) ------------------------------------------------------------ */
    [Column("Building_Name")]
    [Lib.NPoco.Column("Building_Name")]
    public String BuildingName { get; set; }
    
    /* DirectoryBuildingName (String) ------------------------------------------------------------ */
    [Column("Directory_Building_Name")]
    [Lib.NPoco.Column("Directory_Building_Name")]
    public String DirectoryBuildingName { get; set; }
    
    /* Floor (String) ------------------------------------------------------------ */
    [Column("Floor")]
    [Lib.NPoco.Column("Floor")]
    public String Floor { get; set; }
    
    /* Room (String) ------------------------------------------------------------ */
    [Column("Room")]
    [Lib.NPoco.Column("Room")]
    public String Room { get; set; }
    
    /* Jack (String) ------------------------------------------------------------ */
    [Column("Jack")]
    [Lib.NPoco.Column("Jack")]
    public String Jack { get; set; }
    
    /* FirstConnection (String) ------------------------------------------------------------ */
    [Column("First_Connection")]
    [Lib.NPoco.Column("First_Connection")]
    public String FirstConnection { get; set; }
    
    /* FirstPair (Int32) ------------------------------------------------------------ */
    [Column("First_Pair")]
    [Lib.NPoco.Column("First_Pair")]
    public Int32? FirstPair { get; set; }
    
    /* PrimaryNumber (String) ------------------------------------------------------------ */
    [Column("Primary_Number")]
    [Lib.NPoco.Column("Primary_Number")]
    public String PrimaryNumber { get; set; }
    
    /* PortName (String) ------------------------------------------------------------ */
    [Column("Port_Name")]
    [Lib.NPoco.Column("Port_Name")]
    public String PortName { get; set; }
    
    /* SwitchGUID (Uid) ------------------------------------------------------------ */
    [Column("SwitchGUID")]
    [Lib.NPoco.Column("SwitchGUID")]
    public Guid? SwitchGUID { get; set; }
    
    /* Site (String) ------------------------------------------------------------ */
    [Column("Site")]
    [Lib.NPoco.Column("Site")]
    public String Site { get; set; }
    
    /* SwitchName (String) ------------------------------------------------------------ */
    [Column("Switch_Name")]
    [Lib.NPoco.Column("Switch_Name")]
    public String SwitchName { get; set; }
    
    /* OrganizationName (String) ------------------------------------------------------------ */
    [Column("Organization_Name")]
    [Lib.NPoco.Column("Organization_Name")]
    public String OrganizationName { get; set; }
    
    /* TroubleRestorationPriority (String) ------------------------------------------------------------ */
    [Column("Trouble_Restoration_Priority")]
    [Lib.NPoco.Column("Trouble_Restoration_Priority")]
    public String TroubleRestorationPriority { get; set; }
    
    /* EmergencyLocationExtension (String) ------------------------------------------------------------ */
    [Column("Emergency_Location_Extension")]
    [Lib.NPoco.Column("Emergency_Location_Extension")]
    public String EmergencyLocationExtension { get; set; }
    
    /* EmergencyLocationBuilding (String) ------------------------------------------------------------ */
    [Column("Emergency_Location_Building")]
    [Lib.NPoco.Column("Emergency_Location_Building")]
    public String EmergencyLocationBuilding { get; set; }
    
    /* EmergencyLocationFloor (String) ------------------------------------------------------------ */
    [Column("Emergency_Location_Floor")]
    [Lib.NPoco.Column("Emergency_Location_Floor")]
    public String EmergencyLocationFloor { get; set; }
    
    /* EmergencyLocationRoom (String) ------------------------------------------------------------ */
    [Column("Emergency_Location_Room")]
    [Lib.NPoco.Column("Emergency_Location_Room")]
    public String EmergencyLocationRoom { get; set; }
    

    /// <summary>
    /// Returns a shallow copy. Every property is either an immutable string or a value type, so the
    /// copy shares nothing that can be changed: setting a property on one instance does not affect
    /// the other.
    /// </summary>
    public DTOBasic Copy() {
     // MemberwiseClone copies the fields behind the auto-properties in one step, so any property
     // added later is copied without changes here. The cast is needed because MemberwiseClone is
     // typed as object.
     return (DTOBasic)MemberwiseClone();
    }
  }

    /// <summary>
    /// Has no members of its own. It exists so that the shared query base is bound to this view's
    /// DTOBasic, and everything it does comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query: CommonQuery<DTOBasic>
    {
    }
}

// @formatter:on
