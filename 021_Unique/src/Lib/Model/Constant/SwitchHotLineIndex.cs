using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchHotLineIndex table.
    /// </summary>
    public static class SwitchHotLineIndex
    {
      /// <summary>
      /// The name of the SwitchHotLineIndex table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchHotLineIndex";

      /// <summary>
      /// An array of field names for the SwitchHotLineIndex table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SwitchGUID,
            Field.HotLineIndex,
            Field.DestinationNumber,
         };

      /// <summary>
      /// Contains all the field names for the SwitchHotLineIndex table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchHotLineIndex table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SwitchGUID field of the SwitchHotLineIndex table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The HotLineIndex field of the SwitchHotLineIndex table.
         /// </summary>
         public const String HotLineIndex = "HotLineIndex";

         /// <summary>
         /// The DestinationNumber field of the SwitchHotLineIndex table.
         /// </summary>
         public const String DestinationNumber = "DestinationNumber";
      }
   }
}
