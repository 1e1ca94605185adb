using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SubscriberPasswordRequirements table.
    /// </summary>
    public static class SubscriberPasswordRequirement
    {
      /// <summary>
      /// The name of the SubscriberPasswordRequirements table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SubscriberPasswordRequirements";

      /// <summary>
      /// An array of field names for the SubscriberPasswordRequirements table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.ID,
            Field.Minimum_Length,
            Field.Maximum_Length,
            Field.Special_Characters,
            Field.Number_Of_Special_Characters,
            Field.Number_Of_Numeric_Characters,
            Field.Number_Of_Uppercase_Letters,
            Field.Number_Of_Lowercase_Letters,
         };

      /// <summary>
      /// Contains all the field names for the SubscriberPasswordRequirements table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The ID field of the SubscriberPasswordRequirements table.
         /// </summary>
         public const String ID = "ID";

         /// <summary>
         /// The Minimum_Length field of the SubscriberPasswordRequirements table.
         /// </summary>
         public const String Minimum_Length = "Minimum_Length";

         /// <summary>
         /// The Maximum_Length field of the SubscriberPasswordRequirements table.
         /// </summary>
         public const String Maximum_Length = "Maximum_Length";

         /// <summary>
         /// The Special_Characters field of the SubscriberPasswordRequirements table.
         /// </summary>
         public const String Special_Characters = "Special_Characters";

         /// <summary>
         /// The Number_Of_Special_Characters field of the SubscriberPasswordRequirements table.
         /// </summary>
         public const String Number_Of_Special_Characters = "Number_Of_Special_Characters";

         /// <summary>
         /// The Number_Of_Numeric_Characters field of the SubscriberPasswordRequirements table.
         /// </summary>
         public const String Number_Of_Numeric_Characters = "Number_Of_Numeric_Characters";

         /// <summary>
         /// The Number_Of_Uppercase_Letters field of the SubscriberPasswordRequirements table.
         /// </summary>
         public const String Number_Of_Uppercase_Letters = "Number_Of_Uppercase_Letters";

         /// <summary>
         /// The Number_Of_Lowercase_Letters field of the SubscriberPasswordRequirements table.
         /// </summary>
         public const String Number_Of_Lowercase_Letters = "Number_Of_Lowercase_Letters";
      }
   }
}
