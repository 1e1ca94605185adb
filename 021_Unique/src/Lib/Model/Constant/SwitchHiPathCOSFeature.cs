using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchHiPathCOSFeature table.
    /// </summary>
    public static class SwitchHiPathCOSFeature
    {
      /// <summary>
      /// The name of the SwitchHiPathCOSFeature table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "Switch HiPath COS Feature";

      /// <summary>
      /// An array of field names for the SwitchHiPathCOSFeature table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.COS_Feature_Name,
            Field.Add_Feature_Code,
            Field.Delete_Feature_Code,
            Field.Voice,
            Field.Fax,
            Field.Data,
         };

      /// <summary>
      /// Contains all the field names for the SwitchHiPathCOSFeature table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchHiPathCOSFeature table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The COS_Feature_Name field of the SwitchHiPathCOSFeature table.
         /// </summary>
         public const String COS_Feature_Name = "COS_Feature_Name";

         /// <summary>
         /// The Add_Feature_Code field of the SwitchHiPathCOSFeature table.
         /// </summary>
         public const String Add_Feature_Code = "Add_Feature_Code";

         /// <summary>
         /// The Delete_Feature_Code field of the SwitchHiPathCOSFeature table.
         /// </summary>
         public const String Delete_Feature_Code = "Delete_Feature_Code";

         /// <summary>
         /// The Voice field of the SwitchHiPathCOSFeature table.
         /// </summary>
         public const String Voice = "Voice";

         /// <summary>
         /// The Fax field of the SwitchHiPathCOSFeature table.
         /// </summary>
         public const String Fax = "Fax";

         /// <summary>
         /// The Data field of the SwitchHiPathCOSFeature table.
         /// </summary>
         public const String Data = "Data";
      }
   }
}
