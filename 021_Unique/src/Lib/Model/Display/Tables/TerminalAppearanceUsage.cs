/*
 * Maps a row of TerminalAppearanceUsage. It shares its first eight columns with
 * TerminalAppearanceList, then swaps Item_Number_or_Name, Port and Connected for placement
 * columns: binding post, frame, row, block, pin and cross-connect. Every setter stores the value
 * and reports the column name to MarkColumnModified on CairsDBRecord. The placement columns are
 * nullable, so a record with no frame position holds null in each of them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// As in the List class, ExplicitColumns restricts mapping to Column-tagged properties, and no
    /// PrimaryKey attribute is given.
    /// </summary>
    [Serializable]
    [TableName("TerminalAppearanceUsage")]
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalAppearanceUsage : CairsDBRecord<TerminalAppearanceUsage>
    {
        /// <summary>
        /// The shared leading columns are non-nullable where they are value types. A record built
        /// in code rather than loaded therefore reads Guid.Empty for its GUIDs and 0 for
        /// Path_Number.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        private System.Guid _ConnectionPathGUID;
        [Column("ConnectionPathGUID")]
        public System.Guid ConnectionPathGUID
        {
            get { return _ConnectionPathGUID; }
            set { _ConnectionPathGUID = value; MarkColumnModified("ConnectionPathGUID"); }
        }

        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private System.Guid _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        private int _Path_Number;
        [Column("Path_Number")]
        public int Path_Number
        {
            get { return _Path_Number; }
            set { _Path_Number = value; MarkColumnModified("Path_Number"); }
        }

        /// <summary>
        /// Binding_Post is an int? while row, block and pin below are short?, so a value such as
        /// 40000 fits here but not in those columns' type.
        /// </summary>
        private int? _Binding_Post;
        [Column("Binding_Post")]
        public int? Binding_Post
        {
            get { return _Binding_Post; }
            set { _Binding_Post = value; MarkColumnModified("Binding_Post"); }
        }

        /// <summary>
        /// The property is spelled FrameGuid, and both the Column name and the MarkColumnModified
        /// literal use that same spelling; all three must change together.
        /// </summary>
        private System.Guid? _FrameGuid;
        [Column("FrameGuid")]
        public System.Guid? FrameGuid
        {
            get { return _FrameGuid; }
            set { _FrameGuid = value; MarkColumnModified("FrameGuid"); }
        }

        private string _Frame_Name;
        [Column("Frame_Name")]
        public string Frame_Name
        {
            get { return _Frame_Name; }
            set { _Frame_Name = value; MarkColumnModified("Frame_Name"); }
        }

        /// <summary>
        /// Row and block mirror the non-nullable short columns of TerminalRowBlockPin, but here
        /// each can be null. Readers need HasValue checks or a default. Pin_Number is a single pin
        /// rather than a start and end pair.
        /// </summary>
        private short? _Row_Number;
        [Column("Row_Number")]
        public short? Row_Number
        {
            get { return _Row_Number; }
            set { _Row_Number = value; MarkColumnModified("Row_Number"); }
        }

        private short? _Block_Number;
        [Column("Block_Number")]
        public short? Block_Number
        {
            get { return _Block_Number; }
            set { _Block_Number = value; MarkColumnModified("Block_Number"); }
        }

        private short? _Pin_Number;
        [Column("Pin_Number")]
        public short? Pin_Number
        {
            get { return _Pin_Number; }
            set { _Pin_Number = value; MarkColumnModified("Pin_Number"); }
        }

        /// <summary>
        /// CrossConnectGUID is nullable, so an appearance with no cross-connect holds null instead
        /// of Guid.Empty.
        /// </summary>
        private System.Guid? _CrossConnectGUID;
        [Column("CrossConnectGUID")]
        public System.Guid? CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        /// <summary>
        /// Working and Reserved stay non-nullable bools, so false cannot be told apart from a value
        /// that was never assigned.
        /// </summary>
        private bool _Working;
        [Column("Working")]
        public bool Working
        {
            get { return _Working; }
            set { _Working = value; MarkColumnModified("Working"); }
        }

        private bool _Reserved;
        [Column("Reserved")]
        public bool Reserved
        {
            get { return _Reserved; }
            set { _Reserved = value; MarkColumnModified("Reserved"); }
        }
    }
}
