using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeatureCodeCustomField table.
    /// </summary>
    public static class SwitchFeatureCodeCustomField
    {
      /// <summary>
      /// The name of the SwitchFeatureCodeCustomField table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeatureCodeCustomField";

      /// <summary>
      /// An array of field names for the SwitchFeatureCodeCustomField table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.CodeGUID,
            Field.Decision_Field_Name,
            Field.Field_Help,
            Field.Always_Pick_From_List,
            Field.Decision_Value_Type,
            Field.Preferred_Sort_Order,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeatureCodeCustomField table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchFeatureCodeCustomField table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The CodeGUID field of the SwitchFeatureCodeCustomField table.
         /// </summary>
         public const String CodeGUID = "CodeGUID";

         /// <summary>
         /// The Decision_Field_Name field of the SwitchFeatureCodeCustomField table.
         /// </summary>
         public const String Decision_Field_Name = "Decision_Field_Name";

         /// <summary>
         /// The Field_Help field of the SwitchFeatureCodeCustomField table.
         /// </summary>
         public const String Field_Help = "Field_Help";

         /// <summary>
         /// The Always_Pick_From_List field of the SwitchFeatureCodeCustomField table.
         /// </summary>
         public const String Always_Pick_From_List = "Always_Pick_From_List";

         /// <summary>
         /// The Decision_Value_Type field of the SwitchFeatureCodeCustomField table.
         /// </summary>
         public const String Decision_Value_Type = "Decision_Value_Type";

         /// <summary>
         /// The Preferred_Sort_Order field of the SwitchFeatureCodeCustomField table.
         /// </summary>
         public const String Preferred_Sort_Order = "Preferred_Sort_Order";
      }
   }
}
