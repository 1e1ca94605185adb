using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SwitchHuntGroup table.
    /// </summary>
    public static class SwitchHuntGroup
    {
      /// <summary>
      /// The name of the SwitchHuntGroup table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SwitchHuntGroup";

      /// <summary>
      /// An array of field names for the SwitchHuntGroup table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.Pilot_Member,
            Field.SwitchGUID,
            Field.Hunt_Group_Name,
            Field.Hunt_Group_Type,
            Field.Description,
            Field.CXGroup,
            Field.Ring_Type,
         };

      /// <summary>
      /// Contains all the field names for the SwitchHuntGroup table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SwitchHuntGroup table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The Pilot_Member field of the SwitchHuntGroup table.
         /// </summary>
         public const String Pilot_Member = "Pilot_Member";

         /// <summary>
         /// The SwitchGUID field of the SwitchHuntGroup table.
         /// </summary>
         public const String SwitchGUID = "SwitchGUID";

         /// <summary>
         /// The Hunt_Group_Name field of the SwitchHuntGroup table.
         /// </summary>
         public const String Hunt_Group_Name = "Hunt_Group_Name";

         /// <summary>
         /// The Hunt_Group_Type field of the SwitchHuntGroup table.
         /// </summary>
         public const String Hunt_Group_Type = "Hunt_Group_Type";

         /// <summary>
         /// The Description field of the SwitchHuntGroup table.
         /// </summary>
         public const String Description = "Description";

         /// <summary>
         /// The CXGroup field of the SwitchHuntGroup table.
         /// </summary>
         public const String CXGroup = "CXGroup";

         /// <summary>
         /// The Ring_Type field of the SwitchHuntGroup table.
         /// </summary>
         public const String Ring_Type = "Ring_Type";
      }
   }
}
