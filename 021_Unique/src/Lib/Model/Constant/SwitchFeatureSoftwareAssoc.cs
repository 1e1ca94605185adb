using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchFeatureSoftwareAssoc table.
    /// </summary>
    public static class SwitchFeatureSoftwareAssoc
    {
      /// <summary>
      /// The name of the SwitchFeatureSoftwareAssoc table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchFeatureSoftwareAssociation";

      /// <summary>
      /// An array of field names for the SwitchFeatureSoftwareAssoc table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.Software_Load_GUID,
            Field.Code_GUID,
         };

      /// <summary>
      /// Contains all the field names for the SwitchFeatureSoftwareAssoc table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The Software_Load_GUID field of the SwitchFeatureSoftwareAssoc table.
         /// </summary>
         public const String Software_Load_GUID = "Software_Load_GUID";

         /// <summary>
         /// The Code_GUID field of the SwitchFeatureSoftwareAssoc table.
         /// </summary>
         public const String Code_GUID = "Code_GUID";
      }
   }
}
