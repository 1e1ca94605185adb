/*
 * Declares string constants for the SubscriberUnofficialDetail view's name and its column names,
 * so that other code can take every view and column name from one place instead of repeating
 * literals.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SubscriberUnofficialDetail
{
    /// <summary>
    /// The members are const, so they can be used as attribute arguments, which must be
    /// compile-time constants. Callers compile the values into their own code, so a changed value
    /// reaches them only after they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
      public const string TableOrViewName = "SubscriberUnofficialDetail";
      /// <summary>
      /// Each constant holds the column name exactly as the view spells it, underscores included:
      /// FdLastName is "Last_Name". The Fd prefix belongs only to the C# name.
      /// </summary>
      public const string FdGUID = "GUID";
      public const string FdLastName = "Last_Name";
      public const string FdFirstName = "First_Name";
      public const string FdUserName = "User_Name";
      public const string FdPublishingOption = "Publishing_Option";
      public const string FdAccountType = "Account_Type";
      public const string FdAccountNumber = "Account_Number";
      public const string FdStreet = "Street";
      public const string FdCity = "City";
      public const string FdStateProvince = "State_Province";
      public const string FdZipPostal = "Zip_Postal";
      public const string FdCountryRegion = "Country_Region";
      public const string FdAddressType = "Address_Type";
      public const string FdDirectoryNumber = "Directory_Number";
      public const string FdBuildingName = "Building_Name";
      public const string FdRoom = "Room";
      public const string FdOpenDate = "Open_Date";
      public const string FdCloseDate = "Close_Date";
      public const string FdCurrentStatus = "Current_Status";
      public const string FdMiddleName = "Middle_Name";
      public const string FdRank = "Rank";
      public const string FdBillingStartDate = "Billing_Start_Date";
      public const string FdBillingEndDate = "Billing_End_Date";
      public const string FdDisabled = "Disabled";
   }
}
