using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SupervisingManager table.
    /// </summary>
    public static class SupervisingManager
    {
      /// <summary>
      /// The name of the SupervisingManager table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SupervisingManager";

      /// <summary>
      /// An array of field names for the SupervisingManager table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Supervising_Manager_Name,
            Field.SubscriberGUID,
            Field.Limit_By_Site,
            Field.Limit_By_Organization,
            Field.Limit_By_Account,
            Field.Limit_Billing_Detail_By_Organization,
         };

      /// <summary>
      /// Contains all the field names for the SupervisingManager table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SupervisingManager table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Supervising_Manager_Name field of the SupervisingManager table.
         /// </summary>
         public const String Supervising_Manager_Name = "Supervising_Manager_Name";

         /// <summary>
         /// The SubscriberGUID field of the SupervisingManager table.
         /// </summary>
         public const String SubscriberGUID = "SubscriberGUID";

         /// <summary>
         /// The Limit_By_Site field of the SupervisingManager table.
         /// </summary>
         public const String Limit_By_Site = "Limit_By_Site";

         /// <summary>
         /// The Limit_By_Organization field of the SupervisingManager table.
         /// </summary>
         public const String Limit_By_Organization = "Limit_By_Organization";

         /// <summary>
         /// The Limit_By_Account field of the SupervisingManager table.
         /// </summary>
         public const String Limit_By_Account = "Limit_By_Account";

         /// <summary>
         /// The Limit_Billing_Detail_By_Organization field of the SupervisingManager table.
         /// </summary>
         public const String Limit_Billing_Detail_By_Organization = "Limit_Billing_Detail_By_Organization";
      }
   }
}
