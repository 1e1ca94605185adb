/*
 * Maps one row of the Interface911NENA2LastGeneratedList table to an object for the NPoco data
 * layer, with one private field and one public property per column. NPoco fills the properties by
 * column name on reads. Each setter stores the value and then passes that same column name to
 * MarkColumnModified from the CairsDBRecord base, so every assignment is reported there, including
 * the one the constructor makes. The GUID key is created in the constructor rather than by the
 * database. Apart from the three GUID columns, every column is carried as a string, so nothing
 * here parses, trims or length-checks a value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable covers the private backing fields, so the _Name fields are what a formatter
    /// writes. ExplicitColumns limits mapping to members tagged with Column, so a property added
    /// without that attribute is ignored by NPoco.
    /// </summary>
    [Serializable]
    [TableName("Interface911NENA2LastGeneratedList")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Interface911NENA2LastGeneratedList : CairsDBRecord<Interface911NENA2LastGeneratedList>
    {
        /// <summary>
        /// The PrimaryKey attribute sets AutoIncrement to false, so the key must already have a
        /// value before an insert. Assigning a fresh GUID here makes every new instance ready to
        /// insert. When a query result includes the GUID column, the loaded value replaces it
        /// through the setter.
        /// </summary>
        public Interface911NENA2LastGeneratedList()
        {
            // This goes through the property rather than the field, so GUID is already passed to
            // MarkColumnModified on a freshly built object.
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// Writing a backing field directly skips MarkColumnModified. Only the property setters
        /// report the column.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// The name in Column and the name passed to MarkColumnModified must stay identical for
        /// every property. If one is renamed without the other, the setter reports a name the
        /// mapping does not use.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No equality check comes before the call, so assigning the current value again still
            // reports GUID to MarkColumnModified.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This is not nullable, so an unset value is Guid.Empty rather than null, and a NULL in
        /// this column cannot be represented by this property.
        /// </summary>
        private System.Guid _Interface911GUID;
        [Column("Interface911GUID")]
        public System.Guid Interface911GUID
        {
            get { return _Interface911GUID; }
            set { _Interface911GUID = value; MarkColumnModified("Interface911GUID"); }
        }

        /// <summary>
        /// Last911Directory uses this same column name as its primary key. Here it is an ordinary
        /// non-nullable column that stays Guid.Empty until it is set.
        /// </summary>
        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private string _Function_Code;
        [Column("Function_Code")]
        public string Function_Code
        {
            get { return _Function_Code; }
            set { _Function_Code = value; MarkColumnModified("Function_Code"); }
        }

        private string _NPA;
        [Column("NPA")]
        public string NPA
        {
            get { return _NPA; }
            set { _NPA = value; MarkColumnModified("NPA"); }
        }

        /// <summary>
        /// A phone-number column kept as text, so leading zeros and any separators pass through
        /// exactly as stored.
        /// </summary>
        private string _Calling_Number;
        [Column("Calling_Number")]
        public string Calling_Number
        {
            get { return _Calling_Number; }
            set { _Calling_Number = value; MarkColumnModified("Calling_Number"); }
        }

        /// <summary>
        /// House_Number is text, not a number, so values that mix digits and letters are kept as
        /// they are. House_Suffix holds any trailing part separately.
        /// </summary>
        private string _House_Number;
        [Column("House_Number")]
        public string House_Number
        {
            get { return _House_Number; }
            set { _House_Number = value; MarkColumnModified("House_Number"); }
        }

        private string _House_Suffix;
        [Column("House_Suffix")]
        public string House_Suffix
        {
            get { return _House_Suffix; }
            set { _House_Suffix = value; MarkColumnModified("House_Suffix"); }
        }

        private string _Prefix_Directional;
        [Column("Prefix_Directional")]
        public string Prefix_Directional
        {
            get { return _Prefix_Directional; }
            set { _Prefix_Directional = value; MarkColumnModified("Prefix_Directional"); }
        }

        private string _Street_Name;
        [Column("Street_Name")]
        public string Street_Name
        {
            get { return _Street_Name; }
            set { _Street_Name = value; MarkColumnModified("Street_Name"); }
        }

        private string _Street_Suffix;
        [Column("Street_Suffix")]
        public string Street_Suffix
        {
            get { return _Street_Suffix; }
            set { _Street_Suffix = value; MarkColumnModified("Street_Suffix"); }
        }

        private string _Post_Directional;
        [Column("Post_Directional")]
        public string Post_Directional
        {
            get { return _Post_Directional; }
            set { _Post_Directional = value; MarkColumnModified("Post_Directional"); }
        }

        private string _Community_Name;
        [Column("Community_Name")]
        public string Community_Name
        {
            get { return _Community_Name; }
            set { _Community_Name = value; MarkColumnModified("Community_Name"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }

        private string _Customer_Name;
        [Column("Customer_Name")]
        public string Customer_Name
        {
            get { return _Customer_Name; }
            set { _Customer_Name = value; MarkColumnModified("Customer_Name"); }
        }

        private string _Class_Of_Service;
        [Column("Class_Of_Service")]
        public string Class_Of_Service
        {
            get { return _Class_Of_Service; }
            set { _Class_Of_Service = value; MarkColumnModified("Class_Of_Service"); }
        }

        private string _Type_Of_Service;
        [Column("Type_Of_Service")]
        public string Type_Of_Service
        {
            get { return _Type_Of_Service; }
            set { _Type_Of_Service = value; MarkColumnModified("Type_Of_Service"); }
        }

        private string _Exchange;
        [Column("Exchange")]
        public string Exchange
        {
            get { return _Exchange; }
            set { _Exchange = value; MarkColumnModified("Exchange"); }
        }

        private string _ESN;
        [Column("ESN")]
        public string ESN
        {
            get { return _ESN; }
            set { _ESN = value; MarkColumnModified("ESN"); }
        }

        private string _Main_NPA;
        [Column("Main_NPA")]
        public string Main_NPA
        {
            get { return _Main_NPA; }
            set { _Main_NPA = value; MarkColumnModified("Main_NPA"); }
        }

        private string _Main_Number;
        [Column("Main_Number")]
        public string Main_Number
        {
            get { return _Main_Number; }
            set { _Main_Number = value; MarkColumnModified("Main_Number"); }
        }

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        /// <summary>
        /// This is held as a string, not a DateTime. The value is whatever text the column returns,
        /// and neither the getter nor the setter does any date parsing or culture conversion.
        /// </summary>
        private string _Extract_Date;
        [Column("Extract_Date")]
        public string Extract_Date
        {
            get { return _Extract_Date; }
            set { _Extract_Date = value; MarkColumnModified("Extract_Date"); }
        }

        private string _County_ID;
        [Column("County_ID")]
        public string County_ID
        {
            get { return _County_ID; }
            set { _County_ID = value; MarkColumnModified("County_ID"); }
        }

        private string _Company_ID;
        [Column("Company_ID")]
        public string Company_ID
        {
            get { return _Company_ID; }
            set { _Company_ID = value; MarkColumnModified("Company_ID"); }
        }

        private string _Source_ID;
        [Column("Source_ID")]
        public string Source_ID
        {
            get { return _Source_ID; }
            set { _Source_ID = value; MarkColumnModified("Source_ID"); }
        }

        /// <summary>
        /// Zip_Code and Zip_4 are separate string columns. Nothing here joins them or checks their
        /// length, so a caller that needs a combined code must build it.
        /// </summary>
        private string _Zip_Code;
        [Column("Zip_Code")]
        public string Zip_Code
        {
            get { return _Zip_Code; }
            set { _Zip_Code = value; MarkColumnModified("Zip_Code"); }
        }

        private string _Zip_4;
        [Column("Zip_4")]
        public string Zip_4
        {
            get { return _Zip_4; }
            set { _Zip_4 = value; MarkColumnModified("Zip_4"); }
        }

        private string _General_Use;
        [Column("General_Use")]
        public string General_Use
        {
            get { return _General_Use; }
            set { _General_Use = value; MarkColumnModified("General_Use"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Comments;
        [Column("Comments")]
        public string Comments
        {
            get { return _Comments; }
            set { _Comments = value; MarkColumnModified("Comments"); }
        }

        /// <summary>
        /// X_Coord, Y_Coord and Z_Coord are strings. A caller that needs numbers must parse them
        /// and handle null, because double.Parse throws ArgumentNullException on a null string.
        /// </summary>
        private string _X_Coord;
        [Column("X_Coord")]
        public string X_Coord
        {
            get { return _X_Coord; }
            set { _X_Coord = value; MarkColumnModified("X_Coord"); }
        }

        private string _Y_Coord;
        [Column("Y_Coord")]
        public string Y_Coord
        {
            get { return _Y_Coord; }
            set { _Y_Coord = value; MarkColumnModified("Y_Coord"); }
        }

        private string _Z_Coord;
        [Column("Z_Coord")]
        public string Z_Coord
        {
            get { return _Z_Coord; }
            set { _Z_Coord = value; MarkColumnModified("Z_Coord"); }
        }

        private string _Cell_ID;
        [Column("Cell_ID")]
        public string Cell_ID
        {
            get { return _Cell_ID; }
            set { _Cell_ID = value; MarkColumnModified("Cell_ID"); }
        }

        private string _Sector_ID;
        [Column("Sector_ID")]
        public string Sector_ID
        {
            get { return _Sector_ID; }
            set { _Sector_ID = value; MarkColumnModified("Sector_ID"); }
        }

        private string _Tar_CODE;
        [Column("Tar_CODE")]
        public string Tar_CODE
        {
            get { return _Tar_CODE; }
            set { _Tar_CODE = value; MarkColumnModified("Tar_CODE"); }
        }

        /// <summary>
        /// This is the last mapped column. A column added to the table needs a new field and
        /// property in this same pattern, Column attribute and matching MarkColumnModified name
        /// included.
        /// </summary>
        private string _Reserved;
        [Column("Reserved")]
        public string Reserved
        {
            get { return _Reserved; }
            set { _Reserved = value; MarkColumnModified("Reserved"); }
        }
    }
}
