using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeaturePackageAssoc table.
    /// </summary>
    public static class SwitchFeaturePackageAssoc
    {
      /// <summary>
      /// The name of the SwitchFeaturePackageAssoc table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeaturePackageAssociation";

      /// <summary>
      /// An array of field names for the SwitchFeaturePackageAssoc table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.Package_GUID,
            Field.Software_Load_GUID,
            Field.Code_GUID,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeaturePackageAssoc table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The Package_GUID field of the SwitchFeaturePackageAssoc table.
         /// </summary>
         public const String Package_GUID = "Package_GUID";

         /// <summary>
         /// The Software_Load_GUID field of the SwitchFeaturePackageAssoc table.
         /// </summary>
         public const String Software_Load_GUID = "Software_Load_GUID";

         /// <summary>
         /// The Code_GUID field of the SwitchFeaturePackageAssoc table.
         /// </summary>
         public const String Code_GUID = "Code_GUID";
      }
   }
}
