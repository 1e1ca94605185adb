/*
 * Holds two column names and a table name that spells out "BilledAssignment", although the class
 * name shortens it to "BilledAssign".
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssignSubscriberAssoc
     {
         public const string TableName = "BilledAssignmentSubscriberAssoc";
    
         public static readonly string[] Fields = new string[]{"BilledAssignmentGUID", "SubscriberGUID"};
         public static class Field
         {
             public const string BilledAssignmentGUID = "BilledAssignmentGUID";
             public const string SubscriberGUID = "SubscriberGUID";
 
         }
    }
}
