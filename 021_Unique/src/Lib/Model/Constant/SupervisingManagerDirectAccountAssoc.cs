using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SupervisingManagerDirectAccountAssoc table.
    /// </summary>
    public static class SupervisingManagerDirectAccountAssoc
    {
      /// <summary>
      /// The name of the SupervisingManagerDirectAccountAssoc table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SupervisingManagerDirectAccountAssoc";

      /// <summary>
      /// An array of field names for the SupervisingManagerDirectAccountAssoc table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SupervisingManagerGUID,
            Field.AccountGUID,
         };

      /// <summary>
      /// Contains all the field names for the SupervisingManagerDirectAccountAssoc table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SupervisingManagerDirectAccountAssoc table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SupervisingManagerGUID field of the SupervisingManagerDirectAccountAssoc table.
         /// </summary>
         public const String SupervisingManagerGUID = "SupervisingManagerGUID";

         /// <summary>
         /// The AccountGUID field of the SupervisingManagerDirectAccountAssoc table.
         /// </summary>
         public const String AccountGUID = "AccountGUID";
      }
   }
}
