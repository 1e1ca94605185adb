using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SubscriberUnofficialDetail
{
  /// <summary>
  /// Table: SubscriberUnofficialDetail
  /// Table Description: Unofficial subscriber details used to find subscribers in unofficial directory entries.
  /// </summary>
  public class SchemaName
  {
    #region SchemaName Methods
  	/// <summary>
  	/// Each method in this class returns a fixed literal and reads no instance state, so one
  	/// instance can be shared between callers. The names here must stay identical to the TableName
  	/// and Column attributes on DTOBasic below. Nothing links the two at compile time, so a rename
  	/// must be made in both places by hand.
  	/// </summary>
  	public string TableOrViewName()
	  {
		  // This string, the TableName attribute on DTOBasic and the prefix in every Fn method are
		  // separate literals. Renaming the table means editing all of them; none is built from
		  // this method.
		  return "SubscriberUnofficialDetail";
	  }

    /// <summary>
    /// Data Field Name
    /// GUID <br/>
    /// Data Field Key: true <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      // By default this returns the bare column name, and it returns the table-qualified form only
      // when includeTableName is true. For example, FnGUID() gives "GUID" and FnGUID(true) gives
      // "SubscriberUnofficialDetail.GUID". SubscribersTCOResolved has its own GUID column, so a
      // statement that reads both sources needs the qualified form to avoid an ambiguous column
      // reference.
      string colname = "GUID";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.GUID";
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
        colname = "SubscriberUnofficialDetail.Last_Name";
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
        colname = "SubscriberUnofficialDetail.First_Name";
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
      // User_Name also appears in SubscribersTCOResolved, as do First_Name, Last_Name,
      // Middle_Name, Rank, Publishing_Option, Account_Type and Disabled. Pass true for any of
      // these whenever both sources appear in one statement.
      string colname = "User_Name";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.User_Name";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Publishing_Option <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnPublishingOption(bool includeTableName = false)
    {
      // Publishing_Option maps to the non-nullable byte PublishingOption on DTOBasic. The name
      // returned here must equal the one in that property's Column attributes.
      string colname = "Publishing_Option";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Publishing_Option";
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
      // Account_Type maps to the byte AccountType on DTOBasic. It is the same column name used by
      // SubscribersTCOResolved, so qualify it in joined queries.
      string colname = "Account_Type";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Account_Type";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Account_Number <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 64 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnAccountNumber(bool includeTableName = false)
    {
      // Account_Number is documented with a 64-character maximum. This class does not check that
      // limit, so longer values reach the database as given.
      string colname = "Account_Number";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Account_Number";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Street <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 40 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnStreet(bool includeTableName = false)
    {
      string colname = "Street";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Street";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// City <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 40 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnCity(bool includeTableName = false)
    {
      string colname = "City";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.City";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// State_Province <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 25 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnStateProvince(bool includeTableName = false)
    {
      string colname = "State_Province";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.State_Province";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Zip_Postal <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 12 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnZipPostal(bool includeTableName = false)
    {
      string colname = "Zip_Postal";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Zip_Postal";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Country_Region <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 25 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnCountryRegion(bool includeTableName = false)
    {
      string colname = "Country_Region";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Country_Region";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Address_Type <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 5 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnAddressType(bool includeTableName = false)
    {
      string colname = "Address_Type";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Address_Type";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Directory_Number <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 15 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnDirectoryNumber(bool includeTableName = false)
    {
      string colname = "Directory_Number";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Directory_Number";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Building_Name <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 50 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnBuildingName(bool includeTableName = false)
    {
      string colname = "Building_Name";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Building_Name";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Room <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 10 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnRoom(bool includeTableName = false)
    {
      string colname = "Room";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Room";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Open_Date <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnOpenDate(bool includeTableName = false)
    {
      // Open_Date and Close_Date map to DateTime? properties, so an absent date reads as null
      // rather than DateTime.MinValue. This class enforces no order between the two dates.
      string colname = "Open_Date";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Open_Date";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Close_Date <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnCloseDate(bool includeTableName = false)
    {
      string colname = "Close_Date";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Close_Date";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Current_Status <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 20 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnCurrentStatus(bool includeTableName = false)
    {
      string colname = "Current_Status";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Current_Status";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Middle_Name <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Max Length: 50 <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnMiddleName(bool includeTableName = false)
    {
      string colname = "Middle_Name";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Middle_Name";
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
      string colname = "Rank";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Rank";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Billing_Start_Date <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnBillingStartDate(bool includeTableName = false)
    {
      // Billing_Start_Date and Billing_End_Date also map to DateTime? properties. No check here
      // keeps the start before the end.
      string colname = "Billing_Start_Date";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Billing_Start_Date";
      }
      return colname;
    }

    /// <summary>
    /// Data Field Name
    /// Billing_End_Date <br/>
    /// Data Field Key: false <br/>
    /// Data Field Default: <br/>
    /// Data Field Range: <br/>
    /// Data Field Null Support: true <br/>
    /// </summary>
    public string FnBillingEndDate(bool includeTableName = false)
    {
      string colname = "Billing_End_Date";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Billing_End_Date";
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
      // Disabled has a database default of 0 but maps to the nullable bool Disabled on DTOBasic.
      // Code reading the property must handle null as well as true and false.
      string colname = "Disabled";
      if (includeTableName)
      {
        colname = "SubscriberUnofficialDetail.Disabled";
      }
      return colname;
    }

    #endregion
  }

  /// <summary>
  /// Table: SubscriberUnofficialDetail
  /// Table Description: Unofficial subscriber details used to find subscribers in unofficial directory entries.
  /// </summary>
  [Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrView("SubscriberUnofficialDetail")]
  [TableName("SubscriberUnofficialDetail")]
  [ExplicitColumns()]
  public class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// DTOBasic carries ExplicitColumns, so NPoco maps only properties that have its Column
    /// attribute; a new property without one is skipped on reads and writes. Each property has two
    /// Column attributes, one from the project reflection namespace and one from NPoco, and both
    /// must name the same column. Copy is a shallow MemberwiseClone. Every property is a value
    /// type, a nullable value type or an immutable string, so changing a property on the copy never
    /// changes the original. A mutable reference-type property added later would be shared by both
    /// objects.
    /// </summary>
    public DTOBasic Copy()
    {
      return (DTOBasic)MemberwiseClone();
    }

    #region Data Properties

    /// <summary>
    /// Database Name
    /// GUID
    /// Database Field Key: true <br/>
    /// DB Default: <br/>
    /// Required: true <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("GUID")]
    [Column("GUID")]
    public System.Guid GUID { get; set; }

    /// <summary>
    /// Database Name
    /// Last_Name
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
    [Column("Last_Name")]
    public string LastName { get; set; }

    /// <summary>
    /// Database Name
    /// First_Name
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("First_Name")]
    [Column("First_Name")]
    public string FirstName { get; set; }

    /// <summary>
    /// Database Name
    /// User_Name
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 64 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("User_Name")]
    [Column("User_Name")]
    public string UserName { get; set; }

    /// <summary>
    /// Database Name
    /// Publishing_Option
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Publishing_Option")]
    [Column("Publishing_Option")]
    public byte PublishingOption { get; set; }

    /// <summary>
    /// Database Name
    /// Account_Type
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
    [Column("Account_Type")]
    public byte AccountType { get; set; }

    /// <summary>
    /// Database Name
    /// Account_Number
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 64 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
    [Column("Account_Number")]
    public string AccountNumber { get; set; }

    /// <summary>
    /// Database Name
    /// Street
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 40 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Street")]
    [Column("Street")]
    public string Street { get; set; }

    /// <summary>
    /// Database Name
    /// City
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 40 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("City")]
    [Column("City")]
    public string City { get; set; }

    /// <summary>
    /// Database Name
    /// State_Province
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 25 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("State_Province")]
    [Column("State_Province")]
    public string StateProvince { get; set; }

    /// <summary>
    /// Database Name
    /// Zip_Postal
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 12 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Zip_Postal")]
    [Column("Zip_Postal")]
    public string ZipPostal { get; set; }

    /// <summary>
    /// Database Name
    /// Country_Region
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 25 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Country_Region")]
    [Column("Country_Region")]
    public string CountryRegion { get; set; }

    /// <summary>
    /// Database Name
    /// Address_Type
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 5 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Address_Type")]
    [Column("Address_Type")]
    public string AddressType { get; set; }

    /// <summary>
    /// Database Name
    /// Directory_Number
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 15 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
    [Column("Directory_Number")]
    public string DirectoryNumber { get; set; }

    /// <summary>
    /// Database Name
    /// Building_Name
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 50 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
    [Column("Building_Name")]
    public string BuildingName { get; set; }

    /// <summary>
    /// Database Name
    /// Room
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 10 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Room")]
    [Column("Room")]
    public string Room { get; set; }

    /// <summary>
    /// Database Name
    /// Open_Date
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
    [Column("Open_Date")]
    public System.DateTime? OpenDate { get; set; }

    /// <summary>
    /// Database Name
    /// Close_Date
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
    [Column("Close_Date")]
    public System.DateTime? CloseDate { get; set; }

    /// <summary>
    /// Database Name
    /// Current_Status
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 20 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
    [Column("Current_Status")]
    public string CurrentStatus { get; set; }

    /// <summary>
    /// Database Name
    /// Middle_Name
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 50 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Middle_Name")]
    [Column("Middle_Name")]
    public string MiddleName { get; set; }

    /// <summary>
    /// Database Name
    /// Rank
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 20 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Rank")]
    [Column("Rank")]
    public string Rank { get; set; }

    /// <summary>
    /// Database Name
    /// Billing_Start_Date
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
    [Column("Billing_Start_Date")]
    public System.DateTime? BillingStartDate { get; set; }

    /// <summary>
    /// Database Name
    /// Billing_End_Date
    /// Database Field Key: false <br/>
    /// DB Default: <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
    [Column("Billing_End_Date")]
    public System.DateTime? BillingEndDate { get; set; }

    /// <summary>
    /// Database Name
    /// Disabled
    /// Database Field Key: false <br/>
    /// DB Default: 0 <br/>
    /// Required: false <br/>
    /// Max Length: 0 <br/>
    /// Range: <br/>
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column("Disabled")]
    [Column("Disabled")]
    public System.Boolean? Disabled { get; set; }

    #endregion
  }

  /// <summary>
  /// This class binds the generic query type to DTOBasic under this table's namespace. It declares
  /// no members, so all of its behaviour comes from CommonQuery&lt;DTOBasic&gt;.
  /// </summary>
  public class Query : CommonQuery<DTOBasic> { }
}
