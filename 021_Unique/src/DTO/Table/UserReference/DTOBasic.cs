/*
 * Maps the UserReference user-account table, where most database columns use underscores
 * (Email_Address) while the C# properties do not (EmailAddress). SchemaDef holds the column
 * strings as constants, SchemaName returns the same strings from methods with an optional table
 * prefix, and DTOBasic binds each property to its column through two parallel Column attributes.
 * Code that builds SQL text has to use the Fd constants or Fn methods, because the property names
 * do not match the underscored columns. Any column change must be made in all of these places and
 * in Compare.IsMatch.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.UserReference
{
  #region DBQueryTable

  /// <summary>
  /// The constants are named after the properties but hold the database spelling; GUID, Password,
  /// RandomSaltValue and PublicOrganizationGUID keep no underscores, so the spelling cannot be
  /// derived mechanically from the property name.
  /// </summary>
  public class SchemaDef
  {
  public const string TableOrViewName = "UserReference";

  public const string FdGUID = "GUID";
  public const string FdEmailAddress = "Email_Address";
  public const string FdPassword = "Password";
  public const string FdRandomSaltValue = "RandomSaltValue";
  public const string FdIsEmailAddressValidated = "Is_Email_Address_Validated";
  public const string FdLastActivityDate = "Last_Activity_Date";
  public const string FdLastLoginDate = "Last_Login_Date";
  public const string FdLastPasswordChangeDate = "Last_Password_Change_Date";
  public const string FdLastLoginLocation = "Last_Login_Location";
  public const string FdCreationDate = "Creation_Date";
  public const string FdIsLockedOut = "Is_Locked_Out";
  public const string FdLastLockedOutDate = "Last_Locked_Out_Date";
  public const string FdFailedPasswordAttemptCount = "Failed_Password_Attempt_Count";
  public const string FdFailedPasswordAttemptWindowStart = "Failed_Password_Attempt_Window_Start";
  public const string FdPublicOrganizationGUID = "PublicOrganizationGUID";
  /// <summary>
  /// The name and phone constants follow the underscore pattern: FirstName maps to "First_Name" and
  /// AltPhoneNumber to "Alt_Phone_Number".
  /// </summary>
  public const string FdFirstName = "First_Name";
  public const string FdLastName = "Last_Name";
  public const string FdPhoneNumber = "Phone_Number";
  public const string FdAltPhoneNumber = "Alt_Phone_Number";
  public const string FdFaxPhoneNumber = "Fax_Phone_Number";
  public const string FdComment = "Comment";
  }

  public class SchemaName
  {
    /// <summary>
    /// Returns the same string as SchemaDef.TableOrViewName; both must change together if the table
    /// is renamed.
    /// </summary>
    public string TableOrViewName()
    {
      return "UserReference";
    }
    
    public string FnGUID(bool includeTableName = false)
      {
        string result = "GUID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    /// <summary>
    /// FnEmailAddress() gives "Email_Address" and FnEmailAddress(true) gives
    /// "UserReference.Email_Address"; the name is not bracketed or quoted, so callers add whatever
    /// quoting their SQL needs.
    /// </summary>
    public string FnEmailAddress(bool includeTableName = false)
      {
        string result = "Email_Address";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnPassword(bool includeTableName = false)
      {
        string result = "Password";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnRandomSaltValue(bool includeTableName = false)
      {
        string result = "RandomSaltValue";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    /// <summary>
    /// includeTableName defaults to false, so a bare call returns only the unqualified column name.
    /// </summary>
    public string FnIsEmailAddressValidated(bool includeTableName = false)
      {
        string result = "Is_Email_Address_Validated";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnLastActivityDate(bool includeTableName = false)
      {
        string result = "Last_Activity_Date";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnLastLoginDate(bool includeTableName = false)
      {
        string result = "Last_Login_Date";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnLastPasswordChangeDate(bool includeTableName = false)
      {
        string result = "Last_Password_Change_Date";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnLastLoginLocation(bool includeTableName = false)
      {
        string result = "Last_Login_Location";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnCreationDate(bool includeTableName = false)
      {
        string result = "Creation_Date";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnIsLockedOut(bool includeTableName = false)
      {
        string result = "Is_Locked_Out";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnLastLockedOutDate(bool includeTableName = false)
      {
        string result = "Last_Locked_Out_Date";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnFailedPasswordAttemptCount(bool includeTableName = false)
      {
        string result = "Failed_Password_Attempt_Count";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    /// <summary>
    /// This is the longest name in the table; with the prefix it becomes
    /// "UserReference.Failed_Password_Attempt_Window_Start".
    /// </summary>
    public string FnFailedPasswordAttemptWindowStart(bool includeTableName = false)
      {
        string result = "Failed_Password_Attempt_Window_Start";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    /// <summary>
    /// Unlike most columns here, this one keeps no underscores, matching
    /// SchemaDef.FdPublicOrganizationGUID.
    /// </summary>
    public string FnPublicOrganizationGUID(bool includeTableName = false)
      {
        string result = "PublicOrganizationGUID";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnFirstName(bool includeTableName = false)
      {
        string result = "First_Name";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnLastName(bool includeTableName = false)
      {
        string result = "Last_Name";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnPhoneNumber(bool includeTableName = false)
      {
        string result = "Phone_Number";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnAltPhoneNumber(bool includeTableName = false)
      {
        string result = "Alt_Phone_Number";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    public string FnFaxPhoneNumber(bool includeTableName = false)
      {
        string result = "Fax_Phone_Number";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
    /// <summary>
    /// This is the last Fn method; each new column needs a method of this same shape so callers can
    /// qualify it with the table.
    /// </summary>
    public string FnComment(bool includeTableName = false)
      {
        string result = "Comment";
        if (includeTableName)
        {
          result = TableOrViewName() + "." + result;
        }

        return result;
      }
  }

  #endregion

  #region DTOMainTable

  /// <summary>
  /// The attributes bind the class to the UserReference table with GUID as its only key; both the
  /// Reflection and the NPoco attribute sets name the key and the columns, and their strings have
  /// to match SchemaDef.
  /// </summary>
  [System.SerializableAttribute()]
  [TableOrViewAttribute("UserReference")]
  [TableName("UserReference")]
  [Unique.Lib.NPoco.PrimaryKey("GUID")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField
  {

    /// <summary>
    /// Holds Guid.Empty until assigned; this class does not create key values.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.PrimaryKey()]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Unique.Lib.NPoco.Column("GUID")]
    public System.Guid GUID { get; set; }


    /// <summary>
    /// The property and column names differ here, so the Column attributes, not the property name,
    /// decide which column is read and written.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Email_Address")]
    [Unique.Lib.NPoco.Column("Email_Address")]
    public string EmailAddress { get; set; }


    /// <summary>
    /// Password and RandomSaltValue are plain strings; nothing in this class derives or checks
    /// them, so they hold whatever the caller assigns.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Password")]
    [Unique.Lib.NPoco.Column("Password")]
    public string Password { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("RandomSaltValue")]
    [Unique.Lib.NPoco.Column("RandomSaltValue")]
    public string RandomSaltValue { get; set; }


    /// <summary>
    /// A non-nullable bool, so a new instance starts as false.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Is_Email_Address_Validated")]
    [Unique.Lib.NPoco.Column("Is_Email_Address_Validated")]
    public bool IsEmailAddressValidated { get; set; }


    /// <summary>
    /// The Last_* dates are nullable so a record can carry no value yet, while CreationDate below
    /// is not nullable and defaults to DateTime.MinValue on a new instance.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Last_Activity_Date")]
    [Unique.Lib.NPoco.Column("Last_Activity_Date")]
    public System.Nullable<DateTime> LastActivityDate { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Last_Login_Date")]
    [Unique.Lib.NPoco.Column("Last_Login_Date")]
    public System.Nullable<DateTime> LastLoginDate { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Last_Password_Change_Date")]
    [Unique.Lib.NPoco.Column("Last_Password_Change_Date")]
    public System.Nullable<DateTime> LastPasswordChangeDate { get; set; }


    /// <summary>
    /// A free-form string; no format for the location is enforced here.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Last_Login_Location")]
    [Unique.Lib.NPoco.Column("Last_Login_Location")]
    public string LastLoginLocation { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Creation_Date")]
    [Unique.Lib.NPoco.Column("Creation_Date")]
    public DateTime CreationDate { get; set; }


    /// <summary>
    /// IsLockedOut and LastLockedOutDate are separate columns; this class does not keep them
    /// consistent with each other.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Is_Locked_Out")]
    [Unique.Lib.NPoco.Column("Is_Locked_Out")]
    public bool IsLockedOut { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Last_Locked_Out_Date")]
    [Unique.Lib.NPoco.Column("Last_Locked_Out_Date")]
    public System.Nullable<DateTime> LastLockedOutDate { get; set; }


    /// <summary>
    /// An int count that starts at 0 on a new instance; no limit, reset or increment is applied
    /// here.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Failed_Password_Attempt_Count")]
    [Unique.Lib.NPoco.Column("Failed_Password_Attempt_Count")]
    public int FailedPasswordAttemptCount { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Failed_Password_Attempt_Window_Start")]
    [Unique.Lib.NPoco.Column("Failed_Password_Attempt_Window_Start")]
    public System.Nullable<DateTime> FailedPasswordAttemptWindowStart { get; set; }


    /// <summary>
    /// A nullable Guid, unlike the other Guid columns in these tables, so this column may hold no
    /// value.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("PublicOrganizationGUID")]
    [Unique.Lib.NPoco.Column("PublicOrganizationGUID")]
    public Nullable<System.Guid> PublicOrganizationGUID { get; set; }


    /// <summary>
    /// The name and contact strings default to null on a new instance, and Compare.IsMatch treats
    /// null as distinct from an empty string.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("First_Name")]
    [Unique.Lib.NPoco.Column("First_Name")]
    public string FirstName { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
    [Unique.Lib.NPoco.Column("Last_Name")]
    public string LastName { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Phone_Number")]
    [Unique.Lib.NPoco.Column("Phone_Number")]
    public string PhoneNumber { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Alt_Phone_Number")]
    [Unique.Lib.NPoco.Column("Alt_Phone_Number")]
    public string AltPhoneNumber { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Fax_Phone_Number")]
    [Unique.Lib.NPoco.Column("Fax_Phone_Number")]
    public string FaxPhoneNumber { get; set; }


    [Unique.Utilities.DTO.Reflection.Column("Comment")]
    [Unique.Lib.NPoco.Column("Comment")]
    public string Comment { get; set; }
    
	/// <summary>
	/// MemberwiseClone gives a shallow copy; the string fields end up shared, but strings are
	/// immutable, so changing a property on the copy never affects the original.
	/// </summary>
	public DTOBasic Copy()
    {
      return (DTOBasic)this.MemberwiseClone();
    }

  }

  #endregion
}
