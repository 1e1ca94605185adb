using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeatureCodeCustomFldList table.
    /// </summary>
    public static class SwitchFeatureCodeCustomFldList
    {
      /// <summary>
      /// The name of the SwitchFeatureCodeCustomFldList table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeatureCodeCustomFieldList";

      /// <summary>
      /// An array of field names for the SwitchFeatureCodeCustomFldList table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.CodeFieldGUID,
            Field.Value,
            Field.Display_Value,
            Field.Preferred_Sort_Order,
            Field.Help,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeatureCodeCustomFldList table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The CodeFieldGUID field of the SwitchFeatureCodeCustomFldList table.
         /// </summary>
         public const String CodeFieldGUID = "CodeFieldGUID";

         /// <summary>
         /// The Value field of the SwitchFeatureCodeCustomFldList table.
         /// </summary>
         public const String Value = "Value";

         /// <summary>
         /// The Display_Value field of the SwitchFeatureCodeCustomFldList table.
         /// </summary>
         public const String Display_Value = "Display_Value";

         /// <summary>
         /// The Preferred_Sort_Order field of the SwitchFeatureCodeCustomFldList table.
         /// </summary>
         public const String Preferred_Sort_Order = "Preferred_Sort_Order";

         /// <summary>
         /// The Help field of the SwitchFeatureCodeCustomFldList table.
         /// </summary>
         public const String Help = "Help";
      }
   }
}
