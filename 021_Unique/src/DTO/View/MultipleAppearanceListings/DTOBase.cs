using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.MultipleAppearanceListings
{
    /// <summary>
    /// This is a helper class that defines the name of each field that's in the table or view corresponding to
    /// this DTO object.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Define the name of the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string TableOrViewName = "MultipleAppearanceListings";
        /// <summary>
        /// Define the name of the GUID field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Define the name of the SiteGUID field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        /// <summary>
        /// Define the name of the SwitchGUID field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Define the name of the DirectoryLineGUID field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        /// <summary>
        /// Define the name of the Primary_Number field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdPrimaryNumber = "Primary_Number";
        /// <summary>
        /// Define the name of the Port_Name field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdPortName = "Port_Name";
        /// <summary>
        /// Define the name of the Button_Number field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdButtonNumber = "Button_Number";
        /// <summary>
        /// Define the name of the Button_Type field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdButtonType = "Button_Type";
        /// <summary>
        /// Define the name of the Directory_Number field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdDirectoryNumber = "Directory_Number";
        /// <summary>
        /// Define the name of the Is_Primary_Appearance field in the MultipleAppearanceListings view in the database.
        /// </summary>
        public const string FdIsPrimaryAppearance = "Is_Primary_Appearance";
    }
    /// <summary>
    /// Object to define all the fields in the MultipleAppearanceListings view
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Gets the table or view name.
        /// </summary>
        /// <returns>Name of the table or view</returns>
        public string TableOrViewName()
        {
            // This returns the same text as SchemaDef.TableOrViewName and the DTOBasic attributes,
            // each written out separately. SchemaDef constants are compiled into the assemblies
            // that use them.
            return "MultipleAppearanceListings";
        }
        /// <summary>
        /// Gets the name of the GUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID(true) gives "MultipleAppearanceListings.GUID". A join with
            // CALTETIXPhoneImportView, which also has GUID, needs this form.
            string res = "GUID";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the SiteGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnSiteGUID(bool includeTableName = false)
        {
            // DTOBasic maps SiteGUID to a non-nullable Guid, while the hunt group view also has a
            // SiteGUID column.
            string res = "SiteGUID";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the SwitchGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            // SwitchGUID is a Guid? here, unlike the non-nullable SwitchGUID in CALTETIXAddressUsers
            // and CALTETIXAddressStations. Rows without a switch read as null.
            string res = "SwitchGUID";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the DirectoryLineGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            // DirectoryLineGUID maps to a non-nullable Guid on DTOBasic.
            string res = "DirectoryLineGUID";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Primary_Number field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnPrimaryNumber(bool includeTableName = false)
        {
            // FnPrimaryNumber(true) gives "MultipleAppearanceListings.Primary_Number".
            string res = "Primary_Number";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Port_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnPortName(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdPortName. The value is read as a string, unlike
            // CALTETIX_Port, which is an int.
            string res = "Port_Name";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Button_Number field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnButtonNumber(bool includeTableName = false)
        {
            // Button_Number is a byte here, so it holds 0 to 255 and cannot be null. In
            // CALTETIXPhoneImportView, Button_Number is a short?, so values read there are not always
            // valid here.
            string res = "Button_Number";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Button_Type field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnButtonType(bool includeTableName = false)
        {
            // Button_Type is also a non-nullable byte on DTOBasic, so values outside 0 to 255
            // cannot be held.
            string res = "Button_Type";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Directory_Number field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdDirectoryNumber and the Column attribute on
            // DTOBasic.DirectoryNumber.
            string res = "Directory_Number";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Is_Primary_Appearance field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnIsPrimaryAppearance(bool includeTableName = false)
        {
            // Is_Primary_Appearance maps to bool?, so an SQL test for false does not return rows
            // where it is null.
            string res = "Is_Primary_Appearance";
            if (includeTableName)
                res = "MultipleAppearanceListings." + res;
            return res;
        }
    }

    /// <summary>
    /// This is a DTO object that directly maps to the MultipleAppearanceListings table/view in the database.
    /// </summary>
    [Serializable]
    [TableOrView("MultipleAppearanceListings")]
    [TableName("MultipleAppearanceListings")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField 
    {
        /// <summary>
        /// Gets or sets the value of the GUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the SiteGUID field for the DTO.
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the SwitchGUID field for the DTO.
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the DirectoryLineGUID field for the DTO.
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
        [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
        public Guid DirectoryLineGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the Primary_Number field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Primary_Number")]
        [Unique.Lib.NPoco.Column("Primary_Number")]
        public string PrimaryNumber { get; set; }
        /// <summary>
        /// Gets or sets the value of the Port_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Port_Name")]
        [Unique.Lib.NPoco.Column("Port_Name")]
        public string PortName { get; set; }
        /// <summary>
        /// Gets or sets the value of the Button_Number field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public byte ButtonNumber { get; set; }
        /// <summary>
        /// Gets or sets the value of the Button_Type field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Type")]
        [Unique.Lib.NPoco.Column("Button_Type")]
        public byte ButtonType { get; set; }
        /// <summary>
        /// Gets or sets the value of the Directory_Number field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }
        /// <summary>
        /// Gets or sets the value of the Is_Primary_Appearance field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Is_Primary_Appearance")]
        [Unique.Lib.NPoco.Column("Is_Primary_Appearance")]
        public bool? IsPrimaryAppearance { get; set; }

        /// <summary>
        /// Copies only the fields of the DTO, not any referenced objects.
        /// </summary>
        /// <returns>A copy of the DTOBasic instance</returns>
        public DTOBasic Copy()
        {
            // The copy is shallow, but every property is a value type or a string. Setting a
            // property on the copy leaves the original unchanged.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// This is the class that can be used to perform queries for DTO objects of type DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
