/*
 * Names the Interface911NENA2LastGeneratedList source and its 39 columns. The first four (GUID,
 * Interface911GUID, DirectoryLineGUID and Function_Code) match the first four of
 * Interface911CSVLastGenerated; the other 35 are named address, service and location fields.
 * Fields lists all 39 in column order, and Field gives each its own constant, so positional code
 * and name-based code see the same schema.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class Interface911NENA2LastGeneratedList
            {
                /// <summary>
                /// Positions in this array matter: NPA is index 4, Street_Name 9, Customer_Name 15,
                /// ESN 19 and Zip_Code 27, and Reserved is last at 38. Inserting a name shifts
                /// every later index, so code that reads Fields by position would need checking
                /// after such a change.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "Interface911GUID", "DirectoryLineGUID", "Function_Code", "NPA", "Calling_Number", "House_Number", "House_Suffix", "Prefix_Directional", "Street_Name", "Street_Suffix", "Post_Directional", "Community_Name", "State", "Location", "Customer_Name", "Class_Of_Service", "Type_Of_Service", "Exchange", "ESN", "Main_NPA", "Main_Number", "Order_Number", "Extract_Date", "County_ID", "Company_ID", "Source_ID", "Zip_Code", "Zip_4", "General_Use", "Customer_Code", "Comments", "X_Coord", "Y_Coord", "Z_Coord", "Cell_ID", "Sector_ID", "Tar_CODE", "Reserved"
                            };
                public const string TableName = "Interface911NENA2LastGeneratedList";
                public static class Field
                {
                    /// <summary>
                    /// These members are const, so their values are compiled into each calling
                    /// assembly. A changed value takes effect in other assemblies only after they
                    /// are rebuilt.
                    /// </summary>
                    public const string GUID = "GUID";
                    public const string Interface911GUID = "Interface911GUID";
                    public const string DirectoryLineGUID = "DirectoryLineGUID";
                    public const string Function_Code = "Function_Code";
                    /// <summary>
                    /// NPA and Main_NPA are separate columns, as are Calling_Number and
                    /// Main_Number, and each needs its own constant.
                    /// </summary>
                    public const string NPA = "NPA";
                    public const string Calling_Number = "Calling_Number";
                    public const string House_Number = "House_Number";
                    public const string House_Suffix = "House_Suffix";
                    public const string Prefix_Directional = "Prefix_Directional";
                    public const string Street_Name = "Street_Name";
                    public const string Street_Suffix = "Street_Suffix";
                    public const string Post_Directional = "Post_Directional";
                    public const string Community_Name = "Community_Name";
                    public const string State = "State";
                    public const string Location = "Location";
                    public const string Customer_Name = "Customer_Name";
                    public const string Class_Of_Service = "Class_Of_Service";
                    public const string Type_Of_Service = "Type_Of_Service";
                    public const string Exchange = "Exchange";
                    public const string ESN = "ESN";
                    public const string Main_NPA = "Main_NPA";
                    public const string Main_Number = "Main_Number";
                    public const string Order_Number = "Order_Number";
                    public const string Extract_Date = "Extract_Date";
                    public const string County_ID = "County_ID";
                    public const string Company_ID = "Company_ID";
                    public const string Source_ID = "Source_ID";
                    public const string Zip_Code = "Zip_Code";
                    public const string Zip_4 = "Zip_4";
                    public const string General_Use = "General_Use";
                    public const string Customer_Code = "Customer_Code";
                    public const string Comments = "Comments";
                    public const string X_Coord = "X_Coord";
                    public const string Y_Coord = "Y_Coord";
                    /// <summary>
                    /// X_Coord, Y_Coord and Z_Coord are three separate columns. Tar_CODE keeps its
                    /// mixed case in both the name and the value.
                    /// </summary>
                    public const string Z_Coord = "Z_Coord";
                    public const string Cell_ID = "Cell_ID";
                    public const string Sector_ID = "Sector_ID";
                    public const string Tar_CODE = "Tar_CODE";
                    public const string Reserved = "Reserved";

                }
            }
        }
    }
}
