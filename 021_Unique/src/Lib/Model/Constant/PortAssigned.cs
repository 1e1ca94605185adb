/*
 * Holds the PortAssigned table name and thirteen column-name constants, each string equal to its
 * own identifier, and exposes them again as the Fields array in the same order as the Field
 * declarations.
 */
namespace Unique.Lib.Model.Constant;

public static class PortAssigned
{
    public const string TableName = "PortAssigned";
    /// <summary>
    /// Fields is built from the Field constants, so a new column needs adding in both places;
    /// readonly fixes only the array reference, so writing an element would change it for every
    /// reader.
    /// </summary>
    public static readonly string[] Fields =
    {
        Field.GUID,
        Field.PortGroupGUID,
        Field.Port_Name,
        Field.Card_Type,
        Field.Card_Name,
        Field.Start_Option,
        Field.Bad,
        Field.Multi_Mode_Service_Type,
        Field.Reusable,
        Field.Do_Not_Sync,
        Field.Channel,
        Field.Notes,
        Field.Primary_Number
    };

    public static class Field
    {
        public const string GUID = "GUID";
        public const string PortGroupGUID = "PortGroupGUID";
        public const string Port_Name = "Port_Name";
        public const string Card_Type = "Card_Type";
        public const string Card_Name = "Card_Name";
        public const string Start_Option = "Start_Option";
        public const string Bad = "Bad";
        public const string Multi_Mode_Service_Type = "Multi_Mode_Service_Type";
        public const string Reusable = "Reusable";
        public const string Do_Not_Sync = "Do_Not_Sync";
        public const string Channel = "Channel";
        public const string Notes = "Notes";
        public const string Primary_Number = "Primary_Number";
    }
}
