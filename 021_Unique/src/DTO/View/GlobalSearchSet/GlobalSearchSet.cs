/*
 * Maps rows of the GlobalSearchSet view onto DTOBasic properties for two mappers at once. The
 * project's reflection attributes and NPoco's TableName and Column attributes each name the view
 * and every column. Because of ExplicitColumns, NPoco maps only properties that carry a Column
 * attribute, so a new property without one is ignored. Column names are written as literals in
 * both attributes of each pair, so a rename has to change both. Non-null identifiers are typed
 * Guid, nullable ones Guid?, and text columns string. Query derives from CommonQuery<DTOBasic> and
 * adds nothing of its own.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.GlobalSearchSet
{
    #region View DTOBasic
    /// <summary>
    /// Collection set DTO field
    /// </summary>
    #endregion
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("GlobalSearchSet")]
	[TableName("GlobalSearchSet")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
    {
        #region Table Fields
        /// <summary>Primary Key</summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }
		/// <summary>[VARCHAR(20), Nullable]</summary>
		[Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
        [Column("SolrCategory")]
        public string SolrCategory { get; set; }
        /// <summary>[UNIQUEIDENTIFIER , Not Null]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        /// <summary>[UNIQUEIDENTIFIER , Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }
        /// <summary>[UNIQUEIDENTIFIER , Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }
        /// <summary>[UNIQUEIDENTIFIER , Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
        /// <summary>[UNIQUEIDENTIFIER , Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        [Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }
        /// <summary>[UNIQUEIDENTIFIER , Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SetTemplateGUID")]
        [Column("SetTemplateGUID")]
        public Guid? SetTemplateGUID { get; set; }
        /// <summary>[UNIQUEIDENTIFIER , Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
        [Column("SetTypeGUID")]
        public Guid? SetTypeGUID { get; set; }
        /// <summary>[UNIQUEIDENTIFIER , Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("FeatureKeyMapGUID")]
        [Column("FeatureKeyMapGUID")]
        public Guid? FeatureKeyMapGUID { get; set; }
        /// <summary>[NVARCHAR(20), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Directory_Number")]
        [Column("PrimarySearchField_Directory_Number")]
        public string PrimarySearchFieldDirectoryNumber { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Port_Name")]
        [Column("SecondarySearchField_Port_Name")]
        public string SecondarySearchFieldPortName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Name_In_Switch")]
        [Column("SecondarySearchField_Set_Name_In_Switch")]
        public string SecondarySearchFieldSetNameInSwitch { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_PortDescription")]
        [Column("SecondarySearchField_PortDescription")]
        public string SecondarySearchFieldPortDescription { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Job_Description")]
        [Column("SecondarySearchField_Job_Description")]
        public string SecondarySearchFieldJobDescription { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Contact_Phone_Number")]
        [Column("SecondarySearchField_Contact_Phone_Number")]
        public string SecondarySearchFieldContactPhoneNumber { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Key_Word")]
        [Column("SecondarySearchField_Key_Word")]
        public string SecondarySearchFieldKeyWord { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Public_Display_Name")]
        [Column("SecondarySearchField_Public_Display_Name")]
        public string SecondarySearchFieldPublicDisplayName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Alt_Number")]
        [Column("SecondarySearchField_Alt_Number")]
        public string SecondarySearchFieldAltNumber { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Office_Symbol")]
        [Column("SecondarySearchField_Office_Symbol")]
        public string SecondarySearchFieldOfficeSymbol { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Private_Display_Name")]
        [Column("SecondarySearchField_Private_Display_Name")]
        public string SecondarySearchFieldPrivateDisplayName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Long_Display_Name")]
        [Column("SecondarySearchField_Long_Display_Name")]
        public string SecondarySearchFieldLongDisplayName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Personnel")]
        [Column("SecondarySearchField_Personnel")]
        public string SecondarySearchFieldPersonnel { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Trouble_Restoration_Priority")]
        [Column("SecondarySearchField_Trouble_Restoration_Priority")]
        public string SecondarySearchFieldTroubleRestorationPriority { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_1")]
        [Column("SecondarySearchField_Set_Misc_1")]
        public string SecondarySearchFieldSetMisc1 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_2")]
        [Column("SecondarySearchField_Set_Misc_2")]
        public string SecondarySearchFieldSetMisc2 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_3")]
        [Column("SecondarySearchField_Set_Misc_3")]
        public string SecondarySearchFieldSetMisc3 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_4")]
        [Column("SecondarySearchField_Set_Misc_4")]
        public string SecondarySearchFieldSetMisc4 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_5")]
        [Column("SecondarySearchField_Set_Misc_5")]
        public string SecondarySearchFieldSetMisc5 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_6")]
        [Column("SecondarySearchField_Set_Misc_6")]
        public string SecondarySearchFieldSetMisc6 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_7")]
        [Column("SecondarySearchField_Set_Misc_7")]
        public string SecondarySearchFieldSetMisc7 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_8")]
        [Column("SecondarySearchField_Set_Misc_8")]
        public string SecondarySearchFieldSetMisc8 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_9")]
        [Column("SecondarySearchField_Set_Misc_9")]
        public string SecondarySearchFieldSetMisc9 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_10")]
        [Column("SecondarySearchField_Set_Misc_10")]
        public string SecondarySearchFieldSetMisc10 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_11")]
        [Column("SecondarySearchField_Set_Misc_11")]
        public string SecondarySearchFieldSetMisc11 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_12")]
        [Column("SecondarySearchField_Set_Misc_12")]
        public string SecondarySearchFieldSetMisc12 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_13")]
        [Column("SecondarySearchField_Set_Misc_13")]
        public string SecondarySearchFieldSetMisc13 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_14")]
        [Column("SecondarySearchField_Set_Misc_14")]
        public string SecondarySearchFieldSetMisc14 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_15")]
        [Column("SecondarySearchField_Set_Misc_15")]
        public string SecondarySearchFieldSetMisc15 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_16")]
        [Column("SecondarySearchField_Set_Misc_16")]
        public string SecondarySearchFieldSetMisc16 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_17")]
        [Column("SecondarySearchField_Set_Misc_17")]
        public string SecondarySearchFieldSetMisc17 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_18")]
        [Column("SecondarySearchField_Set_Misc_18")]
        public string SecondarySearchFieldSetMisc18 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_19")]
        [Column("SecondarySearchField_Set_Misc_19")]
        public string SecondarySearchFieldSetMisc19 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Misc_20")]
        [Column("SecondarySearchField_Set_Misc_20")]
        public string SecondarySearchFieldSetMisc20 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_1")]
        [Column("SecondarySearchField_Directory_Misc_1")]
        public string SecondarySearchFieldDirectoryMisc1 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_2")]
        [Column("SecondarySearchField_Directory_Misc_2")]
        public string SecondarySearchFieldDirectoryMisc2 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_3")]
        [Column("SecondarySearchField_Directory_Misc_3")]
        public string SecondarySearchFieldDirectoryMisc3 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_4")]
        [Column("SecondarySearchField_Directory_Misc_4")]
        public string SecondarySearchFieldDirectoryMisc4 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_5")]
        [Column("SecondarySearchField_Directory_Misc_5")]
        public string SecondarySearchFieldDirectoryMisc5 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_6")]
        [Column("SecondarySearchField_Directory_Misc_6")]
        public string SecondarySearchFieldDirectoryMisc6 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_7")]
        [Column("SecondarySearchField_Directory_Misc_7")]
        public string SecondarySearchFieldDirectoryMisc7 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_8")]
        [Column("SecondarySearchField_Directory_Misc_8")]
        public string SecondarySearchFieldDirectoryMisc8 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_9")]
        [Column("SecondarySearchField_Directory_Misc_9")]
        public string SecondarySearchFieldDirectoryMisc9 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Directory_Misc_10")]
        [Column("SecondarySearchField_Directory_Misc_10")]
        public string SecondarySearchFieldDirectoryMisc10 { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Site")]
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchFieldSite { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Switch_Name")]
        [Column("SecondarySearchField_Switch_Name")]
        public string SecondarySearchFieldSwitchName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Organization_Name")]
        [Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchFieldOrganizationName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_First_Name")]
        [Column("SecondarySearchField_First_Name")]
        public string SecondarySearchFieldFirstName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Last_Name")]
        [Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchFieldLastName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        [Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        public string SecondarySearchFieldTelephoneControlOfficerGroup { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Template_Name")]
        [Column("SecondarySearchField_Template_Name")]
        public string SecondarySearchFieldTemplateName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Set_Type_Name")]
        [Column("SecondarySearchField_Set_Type_Name")]
        public string SecondarySearchFieldSetTypeName { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Feature_Key_Map")]
        [Column("SecondarySearchField_Feature_Key_Map")]
        public string SecondarySearchFieldFeatureKeyMap { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Multiple_Appearance_Directory_Numbers")]
        [Column("SecondarySearchField_Multiple_Appearance_Directory_Numbers")]
        public string SecondarySearchFieldMultipleAppearanceDirectoryNumbers { get; set; }
        /// <summary>[NVARCHAR(1024), Nullable]</summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Button_Features")]
        [Column("SecondarySearchField_Button_Features")]
        public string SecondarySearchFieldButtonFeatures { get; set; }
		#endregion

		#region Copy
		/// <summary>
		/// Copy DTO defined (leave pointers point to old object)
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone makes a shallow copy of the same runtime type, so the cast holds.
			// The Guid and Guid? values are copied outright, while the string properties share
			// their references with the original. Strings are immutable, so setting
			// copy.SecondarySearchFieldSite = "X" leaves the original's value unchanged. Only
			// changes made through the copy's own setters stay separate in this way.
			return (DTOBasic)MemberwiseClone();
		}
		#endregion
	}
    #region View Query
    /// <summary>
    /// Query object for the View
    /// </summary>
    #endregion
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}
}
