using System;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Contants for the SupervisingManagerSiteAssoc table.
    /// </summary>
    public static class SupervisingManagerSiteAssoc
    {
      /// <summary>
      /// The name of the SupervisingManagerSiteAssoc table. In general this should not be neccesary when using LinqToSQL.
      /// </summary>
      public const String TableName = "SupervisingManagerSiteAssoc";

      /// <summary>
      /// An array of field names for the SupervisingManagerSiteAssoc table.
      /// </summary>
      public static readonly String[] Fields = new String[] {    
            Field.GUID,
            Field.SupervisingManagerGUID,
            Field.SiteGUID,
         };

      /// <summary>
      /// Contains all the field names for the SupervisingManagerSiteAssoc table.
      /// </summary>
      public static class Field
      {
         /// <summary>
         /// The GUID field of the SupervisingManagerSiteAssoc table.
         /// </summary>
         public const String GUID = "GUID";

         /// <summary>
         /// The SupervisingManagerGUID field of the SupervisingManagerSiteAssoc table.
         /// </summary>
         public const String SupervisingManagerGUID = "SupervisingManagerGUID";

         /// <summary>
         /// The SiteGUID field of the SupervisingManagerSiteAssoc table.
         /// </summary>
         public const String SiteGUID = "SiteGUID";
      }
   }
}
