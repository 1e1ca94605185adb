using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SubscriberUnofficialDetail table.
    /// </summary>
    public static class SubscriberUnofficialDetail
    {
      /// <summary>
      /// The name of the SubscriberUnofficialDetail table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SubscriberUnofficialDetail";

      /// <summary>
      /// An array of field names for the SubscriberUnofficialDetail table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Last_Name,
            Field.First_Name,
            Field.User_Name,
            Field.Publishing_Option,
            Field.Account_Type,
            Field.Account_Number,
            Field.Street,
            Field.City,
            Field.State_Province,
            Field.Zip_Postal,
            Field.Country_Region,
            Field.Address_Type,
            Field.Directory_Number,
            Field.Building_Name,
            Field.Room,
            Field.Open_Date,
            Field.Close_Date,
            Field.Current_Status,
            Field.Middle_Name,
            Field.Rank,
            Field.Billing_Start_Date,
            Field.Billing_End_Date,
            Field.Disabled,
         };

      /// <summary>
      /// Contains all the field names for the SubscriberUnofficialDetail table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Last_Name field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Last_Name = "Last_Name";

         /// <summary>
         /// The First_Name field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String First_Name = "First_Name";

         /// <summary>
         /// The User_Name field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String User_Name = "User_Name";

         /// <summary>
         /// The Publishing_Option field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Publishing_Option = "Publishing_Option";

         /// <summary>
         /// The Account_Type field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Account_Type = "Account_Type";

         /// <summary>
         /// The Account_Number field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Account_Number = "Account_Number";

         /// <summary>
         /// The Street field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Street = "Street";

         /// <summary>
         /// The City field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String City = "City";

         /// <summary>
         /// The State_Province field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String State_Province = "State_Province";

         /// <summary>
         /// The Zip_Postal field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Zip_Postal = "Zip_Postal";

         /// <summary>
         /// The Country_Region field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Country_Region = "Country_Region";

         /// <summary>
         /// The Address_Type field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Address_Type = "Address_Type";

         /// <summary>
         /// The Directory_Number field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Directory_Number = "Directory_Number";

         /// <summary>
         /// The Building_Name field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Building_Name = "Building_Name";

         /// <summary>
         /// The Room field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Room = "Room";

         /// <summary>
         /// The Open_Date field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Open_Date = "Open_Date";

         /// <summary>
         /// The Close_Date field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Close_Date = "Close_Date";

         /// <summary>
         /// The Current_Status field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Current_Status = "Current_Status";

         /// <summary>
         /// The Middle_Name field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Middle_Name = "Middle_Name";

         /// <summary>
         /// The Rank field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Rank = "Rank";

         /// <summary>
         /// The Billing_Start_Date field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Billing_Start_Date = "Billing_Start_Date";

         /// <summary>
         /// The Billing_End_Date field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Billing_End_Date = "Billing_End_Date";

         /// <summary>
         /// The Disabled field of the SubscriberUnofficialDetail table.
         /// </summary>
         public const String Disabled = "Disabled";
      }
   }
}
