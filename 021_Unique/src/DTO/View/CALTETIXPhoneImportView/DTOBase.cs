using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CALTETIXPhoneImportView
{
    /// <summary>
    /// Object to define all the fields in the CALTETIXPhoneImportView view
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Gets the table or view name.
        /// </summary>
        /// <returns>Name of the table or view</returns>
        public string TableOrViewName()
        {
            // The same view name is written out again in the TableOrView and TableName attributes
            // on DTOBasic and as the prefix in every Fn method below. None of them is derived from
            // another, so a rename has to change all of them together.
            return "CALTETIXPhoneImportView";
        }
        /// <summary>
        /// Gets the name of the GUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnGUID(bool includeTableName = false)
        {
            // This text must equal the Column attribute on DTOBasic.GUID, or a query built with it
            // names a column the mapping does not read.
            string res = "GUID";
            // Qualify the name when another table or view in the same query also has a GUID
            // column. For example, FnGUID(true) gives "CALTETIXPhoneImportView.GUID" and FnGUID() gives
            // "GUID".
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Set_Template_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnSetTemplateName(bool includeTableName = false)
        {
            // FnSetTemplateName(true) gives "CALTETIXPhoneImportView.Set_Template_Name". The result
            // carries no SQL delimiters such as brackets.
            string res = "Set_Template_Name";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Standard_Directory_Number field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnStandardDirectoryNumber(bool includeTableName = false)
        {
            // This must match the Column attribute on DTOBasic.StandardDirectoryNumber, which
            // reads the value as a string.
            string res = "Standard_Directory_Number";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the MAC_Address field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnMACAddress(bool includeTableName = false)
        {
            // FnMACAddress(true) gives "CALTETIXPhoneImportView.MAC_Address". DTOBasic reads the value
            // as a string, so any formatting in the view reaches callers unchanged.
            string res = "MAC_Address";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Button_Number field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnButtonNumber(bool includeTableName = false)
        {
            // DTOBasic reads Button_Number into a short?, so rows without a button number come
            // back as null. In SQL an equality test never matches null, so those rows need an IS
            // NULL test.
            string res = "Button_Number";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the Is_Primary field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnIsPrimary(bool includeTableName = false)
        {
            // Is_Primary maps to a non-nullable bool on DTOBasic, so a null in this column cannot
            // be held by the property.
            string res = "Is_Primary";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Address_First_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXAddressFirstName(bool includeTableName = false)
        {
            // FnCALTETIXAddressFirstName(true) gives "CALTETIXPhoneImportView.CALTETIX_Address_First_Name".
            string res = "CALTETIX_Address_First_Name";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Address_Last_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXAddressLastName(bool includeTableName = false)
        {
            // This must match the Column attribute on DTOBasic.CALTETIXAddressLastName.
            string res = "CALTETIX_Address_Last_Name";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Address_Mailbox_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXAddressMailboxName(bool includeTableName = false)
        {
            // This must match the Column attribute on DTOBasic.CALTETIXAddressMailboxName.
            string res = "CALTETIX_Address_Mailbox_Name";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Port field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXPort(bool includeTableName = false)
        {
            // CALTETIX_Port also exists in the CALTETIXAddressStations view, so qualify it when both are
            // joined. FnCALTETIXPort(true) gives "CALTETIXPhoneImportView.CALTETIX_Port".
            string res = "CALTETIX_Port";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Station_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXStationName(bool includeTableName = false)
        {
            // CALTETIX_Station_Name also exists in CALTETIXAddressStations. Use the qualified form in a
            // join, or the column reference is ambiguous.
            string res = "CALTETIX_Station_Name";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_Device_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXDeviceName(bool includeTableName = false)
        {
            // This must match the Column attribute on DTOBasic.CALTETIXDeviceName.
            string res = "CALTETIX_Device_Name";
            if (includeTableName)
                res = "CALTETIXPhoneImportView." + res;
            return res;
        }
    }

    /// <summary>
    /// This is a DTO object that directly maps to the CALTETIXPhoneImportView table/view in the database.
    /// </summary>
    [Serializable]
    [TableOrView("CALTETIXPhoneImportView")]
    [TableName("CALTETIXPhoneImportView")]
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
        /// Gets or sets the value of the Set_Template_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Template_Name")]
        [Unique.Lib.NPoco.Column("Set_Template_Name")]
        public string SetTemplateName { get; set; }
        /// <summary>
        /// Gets or sets the value of the Standard_Directory_Number field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Number")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Number")]
        public string StandardDirectoryNumber { get; set; }
        /// <summary>
        /// Gets or sets the value of the MAC_Address field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
        [Unique.Lib.NPoco.Column("MAC_Address")]
        public string MACAddress { get; set; }
        /// <summary>
        /// Gets or sets the value of the Button_Number field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public short? ButtonNumber { get; set; }
        /// <summary>
        /// Gets or sets the value of the Is_Primary field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Is_Primary")]
        [Unique.Lib.NPoco.Column("Is_Primary")]
        public bool IsPrimary { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Address_First_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_First_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_First_Name")]
        public string CALTETIXAddressFirstName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Address_Last_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Last_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Last_Name")]
        public string CALTETIXAddressLastName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Address_Mailbox_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Mailbox_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Mailbox_Name")]
        public string CALTETIXAddressMailboxName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Port field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Port")]
        [Unique.Lib.NPoco.Column("CALTETIX_Port")]
        public int CALTETIXPort { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Station_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Name")]
        public string CALTETIXStationName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_Device_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Device_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Device_Name")]
        public string CALTETIXDeviceName { get; set; }

        /// <summary>
        /// Copies only the fields of the DTO, not any referenced objects.
        /// </summary>
        /// <returns>A copy of the DTOBasic instance</returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. Every property here is a value type or an
            // immutable string, so setting a property on the copy never changes the original. A
            // mutable reference-type property added later would be shared by both objects.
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
