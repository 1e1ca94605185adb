/*
 * Keeps the AutoNumberPeerAssociation table name and its two column names as string constants,
 * once in the ordered Fields array and once as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class AutoNumberPeerAssociation
     {
         public const string TableName = "AutoNumberPeerAssociation";
    
         public static readonly string[] Fields = new string[]{"From_Component", "To_Component"};
         public static class Field
         {
             public const string From_Component = "From_Component";
             public const string To_Component = "To_Component";
 
         }
    }
}
