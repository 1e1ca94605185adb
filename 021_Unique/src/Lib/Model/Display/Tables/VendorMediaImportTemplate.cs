/*
 * Describes a row of Vendor_Media_Import_Templates, the only table in this set whose name differs
 * from its class name. Its columns cover file layout (import and media type bytes, a delimiter
 * GUID, a fixed-width string, a sheet number, header settings, an extension, and column counts),
 * several option flags, and default GUIDs for call type, billable cost type, site and work flow.
 * The constructor gives each new instance a fresh GUID key. Each setter stores its value and then
 * passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// PrimaryKey GUID with AutoIncrement = false means the database does not generate the key, so
    /// the GUID held by the object is the key value.
    /// </summary>
    [Serializable]
    [TableName("Vendor_Media_Import_Templates")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplate : CairsDBRecord<VendorMediaImportTemplate>
    {
        /// <summary>
        /// Runs the GUID setter, so a new template starts with a distinct key and a GUID column
        /// already marked as modified. It holds Guid.Empty only if a caller assigns that value.
        /// </summary>
        public VendorMediaImportTemplate()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// VendorGUID is nullable here, while VendorMediaImportProjectGroupList.VendorGUID is not,
        /// so a template can be stored with no vendor value.
        /// </summary>
        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        /// <summary>
        /// Import_Type and Media_Type are raw bytes with no enum and no range check in this class,
        /// so any value from 0 to 255 is accepted.
        /// </summary>
        private byte _Import_Type;
        [Column("Import_Type")]
        public byte Import_Type
        {
            get { return _Import_Type; }
            set { _Import_Type = value; MarkColumnModified("Import_Type"); }
        }

        private byte _Media_Type;
        [Column("Media_Type")]
        public byte Media_Type
        {
            get { return _Media_Type; }
            set { _Media_Type = value; MarkColumnModified("Media_Type"); }
        }

        /// <summary>
        /// DelimiterGUID and Fixed_Width_String are separate nullable columns, and nothing here
        /// requires exactly one of them to be set.
        /// </summary>
        private System.Guid? _DelimiterGUID;
        [Column("DelimiterGUID")]
        public System.Guid? DelimiterGUID
        {
            get { return _DelimiterGUID; }
            set { _DelimiterGUID = value; MarkColumnModified("DelimiterGUID"); }
        }

        private string _Fixed_Width_String;
        [Column("Fixed_Width_String")]
        public string Fixed_Width_String
        {
            get { return _Fixed_Width_String; }
            set { _Fixed_Width_String = value; MarkColumnModified("Fixed_Width_String"); }
        }

        private bool _Cell_Phone_Import;
        [Column("Cell_Phone_Import")]
        public bool Cell_Phone_Import
        {
            get { return _Cell_Phone_Import; }
            set { _Cell_Phone_Import = value; MarkColumnModified("Cell_Phone_Import"); }
        }

        private bool _Convert_Cost_From_System_Currency_To_Foreign_Currency;
        [Column("Convert_Cost_From_System_Currency_To_Foreign_Currency")]
        public bool Convert_Cost_From_System_Currency_To_Foreign_Currency
        {
            get { return _Convert_Cost_From_System_Currency_To_Foreign_Currency; }
            set { _Convert_Cost_From_System_Currency_To_Foreign_Currency = value; MarkColumnModified("Convert_Cost_From_System_Currency_To_Foreign_Currency"); }
        }

        /// <summary>
        /// DefaultCallTypeGUID is nullable, as are DefaultBillableCostTypeGUID, DefaultSiteGUID and
        /// DefaultWorkFlowGUID below. Null means no default of that kind is stored, which is
        /// distinct from Guid.Empty.
        /// </summary>
        private System.Guid? _DefaultCallTypeGUID;
        [Column("DefaultCallTypeGUID")]
        public System.Guid? DefaultCallTypeGUID
        {
            get { return _DefaultCallTypeGUID; }
            set { _DefaultCallTypeGUID = value; MarkColumnModified("DefaultCallTypeGUID"); }
        }

        private string _Model_File_Name;
        [Column("Model_File_Name")]
        public string Model_File_Name
        {
            get { return _Model_File_Name; }
            set { _Model_File_Name = value; MarkColumnModified("Model_File_Name"); }
        }

        /// <summary>
        /// Sheet_Number is a nullable short, so null is distinct from 0 and set values must fall
        /// between -32768 and 32767.
        /// </summary>
        private short? _Sheet_Number;
        [Column("Sheet_Number")]
        public short? Sheet_Number
        {
            get { return _Sheet_Number; }
            set { _Sheet_Number = value; MarkColumnModified("Sheet_Number"); }
        }

        /// <summary>
        /// File_Has_Header is a plain bool and File_Header_String is a separate string. The flag
        /// can therefore be true while the header string is null, or the reverse, because this
        /// class does not tie them together.
        /// </summary>
        private bool _File_Has_Header;
        [Column("File_Has_Header")]
        public bool File_Has_Header
        {
            get { return _File_Has_Header; }
            set { _File_Has_Header = value; MarkColumnModified("File_Has_Header"); }
        }

        private string _File_Header_String;
        [Column("File_Header_String")]
        public string File_Header_String
        {
            get { return _File_Header_String; }
            set { _File_Header_String = value; MarkColumnModified("File_Header_String"); }
        }

        private string _File_Name_Extension;
        [Column("File_Name_Extension")]
        public string File_Name_Extension
        {
            get { return _File_Name_Extension; }
            set { _File_Name_Extension = value; MarkColumnModified("File_Name_Extension"); }
        }

        /// <summary>
        /// File_Column_Count is non-nullable, so an unset template reports 0 columns. Extra_Columns
        /// below is a separate nullable byte.
        /// </summary>
        private short _File_Column_Count;
        [Column("File_Column_Count")]
        public short File_Column_Count
        {
            get { return _File_Column_Count; }
            set { _File_Column_Count = value; MarkColumnModified("File_Column_Count"); }
        }

        private byte? _Extra_Columns;
        [Column("Extra_Columns")]
        public byte? Extra_Columns
        {
            get { return _Extra_Columns; }
            set { _Extra_Columns = value; MarkColumnModified("Extra_Columns"); }
        }

        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }

        /// <summary>
        /// Preview_Row_Count is nullable, so null and 0 are different stored values.
        /// </summary>
        private short? _Preview_Row_Count;
        [Column("Preview_Row_Count")]
        public short? Preview_Row_Count
        {
            get { return _Preview_Row_Count; }
            set { _Preview_Row_Count = value; MarkColumnModified("Preview_Row_Count"); }
        }

        private System.Guid? _DefaultBillableCostTypeGUID;
        [Column("DefaultBillableCostTypeGUID")]
        public System.Guid? DefaultBillableCostTypeGUID
        {
            get { return _DefaultBillableCostTypeGUID; }
            set { _DefaultBillableCostTypeGUID = value; MarkColumnModified("DefaultBillableCostTypeGUID"); }
        }

        /// <summary>
        /// Create_Item_Type_If_Missing is a nullable byte rather than a bool. It can hold null or
        /// any value from 0 to 255, not just two states.
        /// </summary>
        private byte? _Create_Item_Type_If_Missing;
        [Column("Create_Item_Type_If_Missing")]
        public byte? Create_Item_Type_If_Missing
        {
            get { return _Create_Item_Type_If_Missing; }
            set { _Create_Item_Type_If_Missing = value; MarkColumnModified("Create_Item_Type_If_Missing"); }
        }

        private System.Guid? _DefaultSiteGUID;
        [Column("DefaultSiteGUID")]
        public System.Guid? DefaultSiteGUID
        {
            get { return _DefaultSiteGUID; }
            set { _DefaultSiteGUID = value; MarkColumnModified("DefaultSiteGUID"); }
        }

        private System.Guid? _DefaultWorkFlowGUID;
        [Column("DefaultWorkFlowGUID")]
        public System.Guid? DefaultWorkFlowGUID
        {
            get { return _DefaultWorkFlowGUID; }
            set { _DefaultWorkFlowGUID = value; MarkColumnModified("DefaultWorkFlowGUID"); }
        }

        /// <summary>
        /// Like Disabled and Cell_Phone_Import, this is a non-nullable bool, so a freshly
        /// constructed template reads false for each until it is set.
        /// </summary>
        private bool _Close_Auto_Generated_Orders_and_Troubles;
        [Column("Close_Auto_Generated_Orders_and_Troubles")]
        public bool Close_Auto_Generated_Orders_and_Troubles
        {
            get { return _Close_Auto_Generated_Orders_and_Troubles; }
            set { _Close_Auto_Generated_Orders_and_Troubles = value; MarkColumnModified("Close_Auto_Generated_Orders_and_Troubles"); }
        }
    }
}
