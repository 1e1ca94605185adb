using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchHuntGroupMember table.
    /// </summary>
    public static class SwitchHuntGroupMember
    {
      /// <summary>
      /// The name of the SwitchHuntGroupMember table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchHuntGroupMember";

      /// <summary>
      /// An array of field names for the SwitchHuntGroupMember table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.DirectoryHuntGroupGUID,
            Field.Member,
            Field.Position,
         };

      /// <summary>
      /// Contains all the field names for the SwitchHuntGroupMember table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchHuntGroupMember table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The DirectoryHuntGroupGUID field of the SwitchHuntGroupMember table.
         /// </summary>
         public const String DirectoryHuntGroupGUID = "DirectoryHuntGroupGUID";

         /// <summary>
         /// The Member field of the SwitchHuntGroupMember table.
         /// </summary>
         public const String Member = "Member";

         /// <summary>
         /// The Position field of the SwitchHuntGroupMember table.
         /// </summary>
         public const String Position = "Position";
      }
   }
}
