using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchAction table.
    /// </summary>
    public static class SwitchAction
    {
      /// <summary>
      /// The name of the SwitchAction table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchAction";

      /// <summary>
      /// An array of field names for the SwitchAction table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SwitchGUID,
            Field.Action_Name,
            Field.CairsAction,
            Field.SetCategory,
         };

      /// <summary>
      /// Contains all the field names for the SwitchAction table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchAction table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SwitchGUID field of the SwitchAction table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The Action_Name field of the SwitchAction table.
         /// </summary>
         public const String Action_Name = "Action_Name";

         /// <summary>
         /// The CairsAction field of the SwitchAction table.
         /// </summary>
         public const String CairsAction = "CairsAction";

         /// <summary>
         /// The SetCategory field of the SwitchAction table.
         /// </summary>
         public const String SetCategory = "SetCategory";
      }
   }
}
