using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchHiPathCOSFeatureAssociation table.
    /// </summary>
    public static class SwitchHiPathCOSFeatureAssociation
    {
      /// <summary>
      /// The name of the SwitchHiPathCOSFeatureAssociation table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchHiPathCOSFeatureAssociation";

      /// <summary>
      /// An array of field names for the SwitchHiPathCOSFeatureAssociation table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.COSGUID,
            Field.COSFeatureGUID,
         };

      /// <summary>
      /// Contains all the field names for the SwitchHiPathCOSFeatureAssociation table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchHiPathCOSFeatureAssociation table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The COSGUID field of the SwitchHiPathCOSFeatureAssociation table.
         /// </summary>
         public const String COSGUID = "COSGUID";

         /// <summary>
         /// The COSFeatureGUID field of the SwitchHiPathCOSFeatureAssociation table.
         /// </summary>
         public const String COSFeatureGUID = "COSFeatureGUID";
      }
   }
}
