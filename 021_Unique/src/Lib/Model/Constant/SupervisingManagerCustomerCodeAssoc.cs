using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SupervisingManagerCustomerCodeAssoc table.
    /// </summary>
    public static class SupervisingManagerCustomerCodeAssoc
    {
      /// <summary>
      /// The name of the SupervisingManagerCustomerCodeAssoc table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SupervisingManagerCustomerCodeAssoc";

      /// <summary>
      /// An array of field names for the SupervisingManagerCustomerCodeAssoc table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SupervisingManagerGUID,
            Field.CustomerCodeGUID,
         };

      /// <summary>
      /// Contains all the field names for the SupervisingManagerCustomerCodeAssoc table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SupervisingManagerCustomerCodeAssoc table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SupervisingManagerGUID field of the SupervisingManagerCustomerCodeAssoc table.
         /// </summary>
         public const String SupervisingManagerGUID = "SupervisingManagerGUID";

         /// <summary>
         /// The CustomerCodeGUID field of the SupervisingManagerCustomerCodeAssoc table.
         /// </summary>
         public const String CustomerCodeGUID = "CustomerCodeGUID";
      }
   }
}
