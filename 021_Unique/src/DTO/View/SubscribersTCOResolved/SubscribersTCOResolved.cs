using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SubscribersTCOResolved
{
  /// <summary>
  /// Table: SubscribersTCOResolved
  /// Table Description: Subscribers to CPAD with resolved TCO key columns.
  /// </summary>
  public class SchemaDef
  {
    /// <summary>
    /// SchemaDef holds the same names that the SchemaName methods below return, but as const
    /// fields. C# copies const values into each consuming assembly at compile time. After changing
    /// one of these strings, every dependent assembly must be rebuilt or it keeps the old name.
    /// Because these are constants, they can also appear in attribute arguments and switch labels,
    /// which the method form cannot.
    /// </summary>
    public const string TableOrViewName = "SubscribersTCOResolved";

    /// <summary>
    /// These constants give only unqualified names; for "SubscribersTCOResolved.GUID" call
    /// SchemaName.FnGUID(true). Each value here must equal what the matching Fn method returns with
    /// includeTableName false, and the two lists are kept in step by hand.
    /// </summary>
    public const string FdGUID = "GUID";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
    public const string FdAuthorized = "Authorized";
    public const string FdDisabled = "Disabled";
    public const string FdLastName = "Last_Name";
    public const string FdFirstName = "First_Name";
    public const string FdMiddleName = "Middle_Name";
    public const string FdJobDescription = "Job_Description";
    public const string FdAltSubNumber = "Alt_Sub_Number";
    public const string FdRank = "Rank";
    public const string FdBranch = "Branch";
    public const string FdGrade = "Grade";
    public const string FdRate = "Rate";
    public const string FdEmailAddress = "Email_Address";
    public const string FdSubscriberId = "Subscriber_Id";
    public const string FdContactPhoneNumber = "Contact_Phone_Number";
    public const string FdProfileGUID = "ProfileGUID";
    public const string FdUserName = "User_Name";
    public const string FdPublishingOption = "Publishing_Option";
    public const string FdKeyWord = "Key_Word";
    public const string FdDateAdded = "DateAdded";
    public const string FdAddedFrom = "AddedFrom";
    public const string FdActiveDirEntry = "ActiveDirEntry";
    public const string FdCommandingOfficerGUID = "CommandingOfficerGUID";
    public const string FdAccountType = "Account_Type";
    public const string FdPassword = "Password";
    public const string FdPasswordReset = "Password_Reset";
    public const string FdComments = "Comments";
    public const string FdSubscriberMisc1 = "Subscriber_Misc_1";
    public const string FdSubscriberMisc2 = "Subscriber_Misc_2";
    public const string FdSubscriberMisc3 = "Subscriber_Misc_3";
    public const string FdSubscriberMisc4 = "Subscriber_Misc_4";
    public const string FdSubscriberMisc5 = "Subscriber_Misc_5";
    public const string FdIsPortalAdministrator = "Is_Portal_Administrator";
    public const string FdPortalRequest = "Portal_Request";
    public const string FdCertificateUserName = "Certificate_User_Name";
    public const string FdCertificateSerialNumber = "Certificate_Serial_Number";
    public const string FdCertificateEDIPI = "Certificate_EDIPI";
    public const string FdCertificateBytes = "CertificateBytes";
    public const string FdLastLoginDate = "Last_Login_Date";
    public const string FdLastLoginLocation = "Last_Login_Location";
    public const string FdSubscriberDate1 = "Subscriber_Date_1";
    public const string FdSubscriberDate2 = "Subscriber_Date_2";
    public const string FdSubscriberDate3 = "Subscriber_Date_3";
    public const string FdSubscriberDate4 = "Subscriber_Date_4";
    public const string FdSubscriberDate5 = "Subscriber_Date_5";
    /// <summary>
    /// This column has no counterpart in SubscriberUnofficialDetail; see FnTCOGuidResolved for its
    /// key role.
    /// </summary>
    public const string FdTCOGuidResolved = "TCOGuidResolved";
  }

  /// <summary>
  /// SchemaName is the method form of SchemaDef. Each method returns a literal, reads no instance
  /// state, and gives the bare column name unless includeTableName is true. Its names must match
  /// SchemaDef's constants exactly.
  /// </summary>
  public class SchemaName
  {
    #region SchemaName Methods
  	/// <summary>
  	/// This returns the same text as SchemaDef.TableOrViewName. The prefix in every Fn method below
  	/// is a separate literal rather than a call to this method, so renaming the view touches all of
  	/// them.
  	/// </summary>
  	public string TableOrViewName()
	  {
		  return "SubscribersTCOResolved";
	  }

    /// <summary>
    /// Data Field Name
    /// GUID <br/>
    /// Data Field Key: true <br/>
    /// Data Field Default: sysdb.dbo.newguid() <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      // FnGUID() gives "GUID" and FnGUID(true) gives "SubscribersTCOResolved.GUID".
      // SubscriberUnofficialDetail also has a GUID column, so a statement reading both needs the
      // qualified form. The documented default is a database function, so an insert that leaves
      // GUID out gets its value from the server, not the caller.
      string colname = "GUID";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.GUID";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// SiteGUID <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSiteGUID(bool includeTableName = false)
    {
      // SiteGUID is documented as nullable. An inner join on it drops every subscriber row whose
      // SiteGUID is null.
      string colname = "SiteGUID";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.SiteGUID";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// OrganizationGUID <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnOrganizationGUID(bool includeTableName = false)
    {
      string colname = "OrganizationGUID";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.OrganizationGUID";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Authorized <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: 0 <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnAuthorized(bool includeTableName = false)
    {
      // Authorized and Disabled are separate columns, each with a default of 0. A value in one
      // implies nothing about the other.
      string colname = "Authorized";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Authorized";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Disabled <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: 0 <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnDisabled(bool includeTableName = false)
    {
      // Disabled also exists in SubscriberUnofficialDetail with the same name and default. Qualify
      // it when both sources appear in one statement.
      string colname = "Disabled";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Disabled";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Last_Name <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnLastName(bool includeTableName = false)
    {
      string colname = "Last_Name";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Last_Name";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// First_Name <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnFirstName(bool includeTableName = false)
    {
      string colname = "First_Name";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.First_Name";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Middle_Name <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnMiddleName(bool includeTableName = false)
    {
      // Like First_Name and Last_Name, Middle_Name exists in both sources, and the bare name
      // cannot tell them apart in a join.
      string colname = "Middle_Name";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Middle_Name";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Job_Description <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 120 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnJobDescription(bool includeTableName = false)
    {
      string colname = "Job_Description";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Job_Description";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Alt_Sub_Number <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 64 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnAltSubNumber(bool includeTableName = false)
    {
      string colname = "Alt_Sub_Number";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Alt_Sub_Number";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Rank <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 20 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnRank(bool includeTableName = false)
    {
      // Rank shares its name and 20-character maximum with SubscriberUnofficialDetail.Rank, so
      // pass true when both sources are joined.
      string colname = "Rank";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Rank";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Branch <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 20 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnBranch(bool includeTableName = false)
    {
      string colname = "Branch";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Branch";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Grade <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 64 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnGrade(bool includeTableName = false)
    {
      string colname = "Grade";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Grade";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Rate <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 64 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnRate(bool includeTableName = false)
    {
      string colname = "Rate";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Rate";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Email_Address <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 128 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnEmailAddress(bool includeTableName = false)
    {
      string colname = "Email_Address";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Email_Address";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Id <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 20 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberId(bool includeTableName = false)
    {
      string colname = "Subscriber_Id";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Id";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Contact_Phone_Number <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 20 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnContactPhoneNumber(bool includeTableName = false)
    {
      string colname = "Contact_Phone_Number";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Contact_Phone_Number";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// ProfileGUID <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnProfileGUID(bool includeTableName = false)
    {
      // ProfileGUID carries no null-support note, unlike SiteGUID.
      string colname = "ProfileGUID";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.ProfileGUID";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// User_Name <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 64 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnUserName(bool includeTableName = false)
    {
      // User_Name has the same 64-character maximum as the column of that name in
      // SubscriberUnofficialDetail, and the two collide in joined queries unless qualified.
      string colname = "User_Name";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.User_Name";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Publishing_Option <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: 0 <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnPublishingOption(bool includeTableName = false)
    {
      // Publishing_Option has a documented default of 0 here, while SubscriberUnofficialDetail
      // documents no default for its column of the same name.
      string colname = "Publishing_Option";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Publishing_Option";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Key_Word <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 128 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnKeyWord(bool includeTableName = false)
    {
      string colname = "Key_Word";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Key_Word";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// DateAdded <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: getdate() <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnDateAdded(bool includeTableName = false)
    {
      // DateAdded defaults to getdate(), so when an insert omits it the database fills in the
      // server's current date and time.
      string colname = "DateAdded";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.DateAdded";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// AddedFrom <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 254 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnAddedFrom(bool includeTableName = false)
    {
      string colname = "AddedFrom";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.AddedFrom";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// ActiveDirEntry <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: 0 <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnActiveDirEntry(bool includeTableName = false)
    {
      // ActiveDirEntry defaults to 0 when an insert leaves it out.
      string colname = "ActiveDirEntry";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.ActiveDirEntry";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// CommandingOfficerGUID <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnCommandingOfficerGUID(bool includeTableName = false)
    {
      // CommandingOfficerGUID also carries no null-support note and no default.
      string colname = "CommandingOfficerGUID";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.CommandingOfficerGUID";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Account_Type <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnAccountType(bool includeTableName = false)
    {
      // Account_Type is also a column of SubscriberUnofficialDetail. The unqualified name is
      // ambiguous in a statement that reads both.
      string colname = "Account_Type";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Account_Type";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Password <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 128 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnPassword(bool includeTableName = false)
    {
      string colname = "Password";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Password";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Password_Reset <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnPasswordReset(bool includeTableName = false)
    {
      string colname = "Password_Reset";
      // Password_Reset has no documented default, so its value depends entirely on what was last
      // written to it.
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Password_Reset";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Comments <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnComments(bool includeTableName = false)
    {
      string colname = "Comments";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Comments";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Misc_1 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberMisc1(bool includeTableName = false)
    {
      string colname = "Subscriber_Misc_1";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Misc_1";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Misc_2 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberMisc2(bool includeTableName = false)
    {
      string colname = "Subscriber_Misc_2";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Misc_2";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Misc_3 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberMisc3(bool includeTableName = false)
    {
      string colname = "Subscriber_Misc_3";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Misc_3";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Misc_4 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberMisc4(bool includeTableName = false)
    {
      string colname = "Subscriber_Misc_4";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Misc_4";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Misc_5 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberMisc5(bool includeTableName = false)
    {
      string colname = "Subscriber_Misc_5";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Misc_5";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Is_Portal_Administrator <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: 0 <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnIsPortalAdministrator(bool includeTableName = false)
    {
      // Is_Portal_Administrator and Portal_Request each default to 0 and are independent of
      // Authorized and Disabled.
      string colname = "Is_Portal_Administrator";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Is_Portal_Administrator";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Portal_Request <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: 0 <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnPortalRequest(bool includeTableName = false)
    {
      string colname = "Portal_Request";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Portal_Request";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Certificate_User_Name <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 256 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnCertificateUserName(bool includeTableName = false)
    {
      string colname = "Certificate_User_Name";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Certificate_User_Name";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Certificate_Serial_Number <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 64 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnCertificateSerialNumber(bool includeTableName = false)
    {
      string colname = "Certificate_Serial_Number";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Certificate_Serial_Number";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Certificate_EDIPI <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 20 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnCertificateEDIPI(bool includeTableName = false)
    {
      string colname = "Certificate_EDIPI";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Certificate_EDIPI";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// CertificateBytes <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnCertificateBytes(bool includeTableName = false)
    {
      string colname = "CertificateBytes";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.CertificateBytes";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Last_Login_Date <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnLastLoginDate(bool includeTableName = false)
    {
      string colname = "Last_Login_Date";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Last_Login_Date";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Last_Login_Location <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 50 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnLastLoginLocation(bool includeTableName = false)
    {
      string colname = "Last_Login_Location";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Last_Login_Location";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Date_1 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberDate1(bool includeTableName = false)
    {
      string colname = "Subscriber_Date_1";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Date_1";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Date_2 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberDate2(bool includeTableName = false)
    {
      string colname = "Subscriber_Date_2";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Date_2";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Date_3 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberDate3(bool includeTableName = false)
    {
      string colname = "Subscriber_Date_3";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Date_3";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Date_4 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberDate4(bool includeTableName = false)
    {
      string colname = "Subscriber_Date_4";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Date_4";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Subscriber_Date_5 <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnSubscriberDate5(bool includeTableName = false)
    {
      string colname = "Subscriber_Date_5";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.Subscriber_Date_5";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// TCOGuidResolved <br/>
    /// Data Field Key: true <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnTCOGuidResolved(bool includeTableName = false)
    {
      // TCOGuidResolved is flagged as a key column together with GUID. A row is therefore
      // identified by both values, and a filter on GUID alone may match more than one row.
      string colname = "TCOGuidResolved";
      if (includeTableName)
      {
        colname = "SubscribersTCOResolved.TCOGuidResolved";
      }
      return colname;
    }

    #endregion
  }
}
