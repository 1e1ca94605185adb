using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeatureSection table.
    /// </summary>
    public static class SwitchFeatureSection
    {
      /// <summary>
      /// The name of the SwitchFeatureSection table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeatureSection";

      /// <summary>
      /// An array of field names for the SwitchFeatureSection table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Switch_Feature_Section_Name,
            Field.Manufacturer_Section_Identifier,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeatureSection table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchFeatureSection table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Switch_Feature_Section_Name field of the SwitchFeatureSection table.
         /// </summary>
         public const String Switch_Feature_Section_Name = "Switch_Feature_Section_Name";

         /// <summary>
         /// The Manufacturer_Section_Identifier field of the SwitchFeatureSection table.
         /// </summary>
         public const String Manufacturer_Section_Identifier = "Manufacturer_Section_Identifier";
      }
   }
}
