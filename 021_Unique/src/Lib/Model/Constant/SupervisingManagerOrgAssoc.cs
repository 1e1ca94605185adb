using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SupervisingManagerOrgAssoc table.
    /// </summary>
    public static class SupervisingManagerOrgAssoc
    {
      /// <summary>
      /// The name of the SupervisingManagerOrgAssoc table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SupervisingManagerOrgAssoc";

      /// <summary>
      /// An array of field names for the SupervisingManagerOrgAssoc table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SupervisingManagerGUID,
            Field.OrgGUID,
         };

      /// <summary>
      /// Contains all the field names for the SupervisingManagerOrgAssoc table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SupervisingManagerOrgAssoc table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SupervisingManagerGUID field of the SupervisingManagerOrgAssoc table.
         /// </summary>
         public const String SupervisingManagerGUID = "SupervisingManagerGUID";

         /// <summary>
         /// The OrgGUID field of the SupervisingManagerOrgAssoc table.
         /// </summary>
         public const String OrgGUID = "OrgGUID";
      }
   }
}
