using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CALTETIXAddressUsers
{
    /// <summary>
    /// This is a helper class that defines the name of each field that's in the table or view corresponding to
    /// this DTO object.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Define the name of the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string TableOrViewName = "CALTETIXAddressUsers";
        /// <summary>
        /// Define the name of the CALTETIXUserGUID field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserGUID = "CALTETIXUserGUID";
        /// <summary>
        /// Define the name of the CALTETIXAddressGUID field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXAddressGUID = "CALTETIXAddressGUID";
        /// <summary>
        /// Define the name of the SwitchGUID field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Define the name of the CALTETIX_User_Domain_Name field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserDomainName = "CALTETIX_User_Domain_Name";
        /// <summary>
        /// Define the name of the CALTETIX_User_First_Name field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserFirstName = "CALTETIX_User_First_Name";
        /// <summary>
        /// Define the name of the CALTETIX_User_Last_Name field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserLastName = "CALTETIX_User_Last_Name";
        /// <summary>
        /// Define the name of the CALTETIX_User_Sync_With_PDC field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserSyncWithPDC = "CALTETIX_User_Sync_With_PDC";
        /// <summary>
        /// Define the name of the CALTETIX_User_Phonetic_First_Name field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserPhoneticFirstName = "CALTETIX_User_Phonetic_First_Name";
        /// <summary>
        /// Define the name of the CALTETIX_User_Phonetic_Last_Name field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserPhoneticLastName = "CALTETIX_User_Phonetic_Last_Name";
        /// <summary>
        /// Define the name of the CALTETIXUserProfileGUID field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserProfileGUID = "CALTETIXUserProfileGUID";
        /// <summary>
        /// Define the name of the CALTETIX_User_Administrator field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserAdministrator = "CALTETIX_User_Administrator";
        /// <summary>
        /// Define the name of the CALTETIX_User_Licensed field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserLicensed = "CALTETIX_User_Licensed";
        /// <summary>
        /// Define the name of the CALTETIX_User_Licensed_Mailbox_User field in the CALTETIXAddressUsers view in the database.
        /// </summary>
        public const string FdCALTETIXUserLicensedMailboxUser = "CALTETIX_User_Licensed_Mailbox_User";
    }
    /// <summary>
    /// Object to define all the fields in the CALTETIXAddressUsers view
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Gets the table or view name.
        /// </summary>
        /// <returns>Name of the table or view</returns>
        public string TableOrViewName()
        {
            // This returns the same text as SchemaDef.TableOrViewName and the attributes on
            // DTOBasic, but as a separate literal, so a rename must touch all of them. SchemaDef
            // values are const, so other assemblies embed them at compile time and keep the old
            // name until they are rebuilt.
            return "CALTETIXAddressUsers";
        }
        /// <summary>
        /// Gets the name of the CALTETIXUserGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserGUID(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdCALTETIXUserGUID and the Column attribute on
            // DTOBasic.CALTETIXUserGUID. The three are separate literals.
            string res = "CALTETIXUserGUID";
            // FnCALTETIXUserGUID(true) gives "CALTETIXAddressUsers.CALTETIXUserGUID" and FnCALTETIXUserGUID() gives
            // "CALTETIXUserGUID". Only a true argument adds the view name and the dot.
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIXAddressGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXAddressGUID(bool includeTableName = false)
        {
            // CALTETIXAddressGUID also exists in CALTETIXAddressStations. A join of the two views on this
            // column needs the qualified form on at least one side.
            string res = "CALTETIXAddressGUID";
            // An example is FnCALTETIXAddressGUID(true), which gives "CALTETIXAddressUsers.CALTETIXAddressGUID".
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the SwitchGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            // SwitchGUID appears in several of these views, including CALTETIXAddressStations and
            // MultipleAppearanceListings. Qualify it whenever more than one of them is in the
            // query.
            string res = "SwitchGUID";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_Domain_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserDomainName(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdCALTETIXUserDomainName. DTOBasic reads the value as a
            // nullable string.
            string res = "CALTETIX_User_Domain_Name";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_First_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserFirstName(bool includeTableName = false)
        {
            // FnCALTETIXUserFirstName(true) gives "CALTETIXAddressUsers.CALTETIX_User_First_Name".
            string res = "CALTETIX_User_First_Name";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_Last_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserLastName(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdCALTETIXUserLastName and the matching Column
            // attribute.
            string res = "CALTETIX_User_Last_Name";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_Sync_With_PDC field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserSyncWithPDC(bool includeTableName = false)
        {
            // DTOBasic maps CALTETIX_User_Sync_With_PDC to a non-nullable bool. A filter on it compares
            // against true or false, never null.
            string res = "CALTETIX_User_Sync_With_PDC";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_Phonetic_First_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserPhoneticFirstName(bool includeTableName = false)
        {
            // FnCALTETIXUserPhoneticFirstName(true) gives
            // "CALTETIXAddressUsers.CALTETIX_User_Phonetic_First_Name".
            string res = "CALTETIX_User_Phonetic_First_Name";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_Phonetic_Last_Name field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserPhoneticLastName(bool includeTableName = false)
        {
            // This must stay equal to SchemaDef.FdCALTETIXUserPhoneticLastName.
            string res = "CALTETIX_User_Phonetic_Last_Name";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIXUserProfileGUID field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserProfileGUID(bool includeTableName = false)
        {
            // DTOBasic maps CALTETIXUserProfileGUID to a non-nullable Guid, unlike CALTETIXProfileGUID in
            // CALTETIXAddressStations, which is a Guid?.
            string res = "CALTETIXUserProfileGUID";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_Administrator field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserAdministrator(bool includeTableName = false)
        {
            // CALTETIX_User_Administrator maps to a non-nullable bool on DTOBasic.
            string res = "CALTETIX_User_Administrator";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_Licensed field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserLicensed(bool includeTableName = false)
        {
            // CALTETIX_User_Licensed maps to bool?, so a row can be true, false or null. In SQL,
            // testing for false does not return the null rows.
            string res = "CALTETIX_User_Licensed";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
        /// <summary>
        /// Gets the name of the CALTETIX_User_Licensed_Mailbox_User field.
        /// </summary>
        /// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
        /// <returns>Name of the field</returns>
        public string FnCALTETIXUserLicensedMailboxUser(bool includeTableName = false)
        {
            // CALTETIX_User_Licensed_Mailbox_User is also a bool? on DTOBasic, with the same
            // three-state behaviour as CALTETIX_User_Licensed.
            string res = "CALTETIX_User_Licensed_Mailbox_User";
            if (includeTableName)
                res = "CALTETIXAddressUsers." + res;
            return res;
        }
    }

    /// <summary>
    /// This is a DTO object that directly maps to the CALTETIXAddressUsers table/view in the database.
    /// </summary>
    [Serializable]
    [TableOrView("CALTETIXAddressUsers")]
    [TableName("CALTETIXAddressUsers")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase 
    {
        /// <summary>
        /// Gets or sets the value of the CALTETIXUserGUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXUserGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXUserGUID")]
        public Guid CALTETIXUserGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIXAddressGUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXAddressGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXAddressGUID")]
        public Guid CALTETIXAddressGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the SwitchGUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_Domain_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Domain_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Domain_Name")]
        public string CALTETIXUserDomainName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_First_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_First_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_First_Name")]
        public string CALTETIXUserFirstName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_Last_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Last_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Last_Name")]
        public string CALTETIXUserLastName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_Sync_With_PDC field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Sync_With_PDC")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Sync_With_PDC")]
        public bool CALTETIXUserSyncWithPDC { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_Phonetic_First_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Phonetic_First_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Phonetic_First_Name")]
        public string CALTETIXUserPhoneticFirstName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_Phonetic_Last_Name field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Phonetic_Last_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Phonetic_Last_Name")]
        public string CALTETIXUserPhoneticLastName { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIXUserProfileGUID field for the DTO.
        /// <para>(This field can't be null)</para>
        /// <para>Does not allow spaces or special characters.</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIXUserProfileGUID")]
        [Unique.Lib.NPoco.Column("CALTETIXUserProfileGUID")]
        public Guid CALTETIXUserProfileGUID { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_Administrator field for the DTO.
        /// <para>(This field can't be null)</para>
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Administrator")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Administrator")]
        public bool CALTETIXUserAdministrator { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_Licensed field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Licensed")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Licensed")]
        public bool? CALTETIXUserLicensed { get; set; }
        /// <summary>
        /// Gets or sets the value of the CALTETIX_User_Licensed_Mailbox_User field for the DTO.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Licensed_Mailbox_User")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Licensed_Mailbox_User")]
        public bool? CALTETIXUserLicensedMailboxUser { get; set; }

        /// <summary>
        /// Copies only the fields of the DTO, not any referenced objects.
        /// </summary>
        /// <returns>A copy of the DTOBasic instance</returns>
        public DTOBasic Copy()
        {
            // The copy is shallow, but every property is a Guid, bool, bool? or string. Changing
            // the copy therefore leaves the original as it was.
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
