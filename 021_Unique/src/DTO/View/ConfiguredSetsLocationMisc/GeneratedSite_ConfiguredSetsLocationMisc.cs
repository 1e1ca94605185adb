/*
 * Maps rows of the ConfiguredSetsLocationMisc view onto an object. That object holds the same
 * location, switch and emergency-location columns as the ConfiguredSetsLocation row, plus twenty
 * extra string columns named Set_Misc_1 to Set_Misc_20. Attributes from NPoco and from the
 * project's own reflection namespace tie each property to its column, and the class-level
 * attributes name the view. Query binds the shared CommonQuery base to this row type. The two row
 * classes have the same name in different namespaces and share no base type other than the
 * interfaces, so a row of one kind can't be assigned to the other; any change to a shared column
 * has to be made in both.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

// WARNING: This file is auto-generated.  Any manual edits to this file are subject to being overwritten upon the next auto-generate operation.


// DO NOT MODIFY THESE DOCUMENTS, IF NECESSARY --> CHANGE THE GENERATOR TEMPLATES AND RE-RUN THE GENERATOR

// @formatter:off

namespace Unique.DTO.View.ConfiguredSetsLocationMisc
{

    /// <summary>
    /// A row of this view, whose column names come only from the attribute strings and not from the
    /// property names. For example, SetMisc7 reads Set_Misc_7 and FirstConnection reads
    /// First_Connection. Because of ExplicitColumns, NPoco maps only members that carry its Column
    /// attribute. Each property therefore keeps both Column attributes, and a new one needs both as
    /// well. A new instance holds Guid.Empty in GUID and SiteGUID and null in every other property,
    /// including the nullable OrganizationGUID, SwitchGUID and FirstPair. All twenty SetMisc values
    /// are plain strings, so anything stored in them reaches callers as text without any parsing.
    /// </summary>
    [Serializable]
    [TableOrView("ConfiguredSetsLocationMisc")]
    [Lib.NPoco.TableName("ConfiguredSetsLocationMisc"), Lib.NPoco.ExplicitColumns]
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
        
        /* SetMisc1 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_1")]
        [Lib.NPoco.Column("Set_Misc_1")]
        public String SetMisc1 { get; set; }
        
        /* SetMisc2 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_2")]
        [Lib.NPoco.Column("Set_Misc_2")]
        public String SetMisc2 { get; set; }
        
        /* SetMisc3 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_3")]
        [Lib.NPoco.Column("Set_Misc_3")]
        public String SetMisc3 { get; set; }
        
        /* SetMisc4 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_4")]
        [Lib.NPoco.Column("Set_Misc_4")]
        public String SetMisc4 { get; set; }
        
        /* SetMisc5 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_5")]
        [Lib.NPoco.Column("Set_Misc_5")]
        public String SetMisc5 { get; set; }
        
        /* SetMisc6 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_6")]
        [Lib.NPoco.Column("Set_Misc_6")]
        public String SetMisc6 { get; set; }
        
        /* SetMisc7 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_7")]
        [Lib.NPoco.Column("Set_Misc_7")]
        public String SetMisc7 { get; set; }
        
        /* SetMisc8 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_8")]
        [Lib.NPoco.Column("Set_Misc_8")]
        public String SetMisc8 { get; set; }
        
        /* SetMisc9 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_9")]
        [Lib.NPoco.Column("Set_Misc_9")]
        public String SetMisc9 { get; set; }
        
        /* SetMisc10 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_10")]
        [Lib.NPoco.Column("Set_Misc_10")]
        public String SetMisc10 { get; set; }
        
        /* SetMisc11 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_11")]
        [Lib.NPoco.Column("Set_Misc_11")]
        public String SetMisc11 { get; set; }
        
        /* SetMisc12 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_12")]
        [Lib.NPoco.Column("Set_Misc_12")]
        public String SetMisc12 { get; set; }
        
        /* SetMisc13 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_13")]
        [Lib.NPoco.Column("Set_Misc_13")]
        public String SetMisc13 { get; set; }
        
        /* SetMisc14 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_14")]
        [Lib.NPoco.Column("Set_Misc_14")]
        public String SetMisc14 { get; set; }
        
        /* SetMisc15 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_15")]
        [Lib.NPoco.Column("Set_Misc_15")]
        public String SetMisc15 { get; set; }
        
        /* SetMisc16 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_16")]
        [Lib.NPoco.Column("Set_Misc_16")]
        public String SetMisc16 { get; set; }
        
        /* SetMisc17 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_17")]
        [Lib.NPoco.Column("Set_Misc_17")]
        public String SetMisc17 { get; set; }
        
        /* SetMisc18 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_18")]
        [Lib.NPoco.Column("Set_Misc_18")]
        public String SetMisc18 { get; set; }
        
        /* SetMisc19 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_19")]
        [Lib.NPoco.Column("Set_Misc_19")]
        public String SetMisc19 { get; set; }
        
        /* SetMisc20 (String) ------------------------------------------------------------ */
        [Column("Set_Misc_20")]
        [Lib.NPoco.Column("Set_Misc_20")]
        public String SetMisc20 { get; set; }
        

        /// <summary>
        /// Returns a shallow copy of the row. Every one of the forty-one properties is a string, a
        /// Guid, a Guid? or an Int32?, so no reference is shared that could be changed through the
        /// other instance. Changing SetMisc1 on the copy leaves the original alone. Callers can use
        /// this to edit a row while keeping the values it was loaded with.
        /// </summary>
        public DTOBasic Copy() {
         // MemberwiseClone copies every field behind the auto-properties, so adding a property
         // doesn't require changes here. The cast back to DTOBasic is required because the method
         // is declared to return object.
         return (DTOBasic)MemberwiseClone();
        }
   }

    /// <summary>
    /// Has no members of its own. Everything it does comes from CommonQuery, here bound to this
    /// namespace's DTOBasic. It is a separate type from the Query class of ConfiguredSetsLocation,
    /// even though the names match.
    /// </summary>
    public class Query: CommonQuery<DTOBasic>
    {
    }
}

// @formatter:on
