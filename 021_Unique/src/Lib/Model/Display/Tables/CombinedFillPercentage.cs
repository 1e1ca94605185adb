/*
 * Maps rows of CombinedFillPercentage, holding site, connection, building and terminal names with
 * their Guids, path-number bounds, nullable path counts and a non-nullable Percent_Available. This
 * class computes none of these values; each setter just stores what it is given and then names its
 * column to MarkColumnModified. Unlike the Cisco tables, it declares no PrimaryKey attribute and
 * has no constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CombinedFillPercentage")]
    [ExplicitColumns]
    [DisplayModel]
    public class CombinedFillPercentage : CairsDBRecord<CombinedFillPercentage>
    {
        /// <summary>
        /// No constructor assigns GUID, so it stays at the Guid default until something sets it
        /// through this property.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Primary_Site;
        [Column("Primary_Site")]
        public string Primary_Site
        {
            get { return _Primary_Site; }
            set { _Primary_Site = value; MarkColumnModified("Primary_Site"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        private string _Connection_Type;
        [Column("Connection_Type")]
        public string Connection_Type
        {
            get { return _Connection_Type; }
            set { _Connection_Type = value; MarkColumnModified("Connection_Type"); }
        }

        /// <summary>
        /// Start_Path_Number and End_Path_Number are independent int? columns. Either can be null,
        /// and nothing here checks that the start is not above the end.
        /// </summary>
        private int? _Start_Path_Number;
        [Column("Start_Path_Number")]
        public int? Start_Path_Number
        {
            get { return _Start_Path_Number; }
            set { _Start_Path_Number = value; MarkColumnModified("Start_Path_Number"); }
        }

        private int? _End_Path_Number;
        [Column("End_Path_Number")]
        public int? End_Path_Number
        {
            get { return _End_Path_Number; }
            set { _End_Path_Number = value; MarkColumnModified("End_Path_Number"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Building_Type;
        [Column("Building_Type")]
        public string Building_Type
        {
            get { return _Building_Type; }
            set { _Building_Type = value; MarkColumnModified("Building_Type"); }
        }

        /// <summary>
        /// Names and types for site, connection, building and terminal are plain strings that sit
        /// next to their Guid columns. Nothing here keeps a name in step with its Guid.
        /// </summary>
        private string _Terminal_Name;
        [Column("Terminal_Name")]
        public string Terminal_Name
        {
            get { return _Terminal_Name; }
            set { _Terminal_Name = value; MarkColumnModified("Terminal_Name"); }
        }

        private string _Terminal_Type;
        [Column("Terminal_Type")]
        public string Terminal_Type
        {
            get { return _Terminal_Type; }
            set { _Terminal_Type = value; MarkColumnModified("Terminal_Type"); }
        }

        /// <summary>
        /// SiteGUID, TerminalGUID and BuildingGUID are non-nullable, unlike the nullable counts, so
        /// each always holds some Guid value.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Total_Paths, Total_Working, Total_Bad, Total_In_Use and Total_Reserved are separate
        /// nullable ints. This class does not require the parts to add up to Total_Paths.
        /// </summary>
        private int? _Total_Paths;
        [Column("Total_Paths")]
        public int? Total_Paths
        {
            get { return _Total_Paths; }
            set { _Total_Paths = value; MarkColumnModified("Total_Paths"); }
        }

        private int? _Total_Working;
        [Column("Total_Working")]
        public int? Total_Working
        {
            get { return _Total_Working; }
            set { _Total_Working = value; MarkColumnModified("Total_Working"); }
        }

        private int? _Total_Bad;
        [Column("Total_Bad")]
        public int? Total_Bad
        {
            get { return _Total_Bad; }
            set { _Total_Bad = value; MarkColumnModified("Total_Bad"); }
        }

        private int? _Total_In_Use;
        [Column("Total_In_Use")]
        public int? Total_In_Use
        {
            get { return _Total_In_Use; }
            set { _Total_In_Use = value; MarkColumnModified("Total_In_Use"); }
        }

        private int? _Total_Reserved;
        [Column("Total_Reserved")]
        public int? Total_Reserved
        {
            get { return _Total_Reserved; }
            set { _Total_Reserved = value; MarkColumnModified("Total_Reserved"); }
        }

        /// <summary>
        /// Percent_Available is a non-nullable decimal, so it reads 0 until assigned. It is stored
        /// as given; nothing here derives it from the totals.
        /// </summary>
        private decimal _Percent_Available;
        [Column("Percent_Available")]
        public decimal Percent_Available
        {
            get { return _Percent_Available; }
            set { _Percent_Available = value; MarkColumnModified("Percent_Available"); }
        }
    }
}
