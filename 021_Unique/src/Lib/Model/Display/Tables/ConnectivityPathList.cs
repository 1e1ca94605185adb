/*
 * Maps one row of ConnectivityPathList, which ties a CrossConnectGUID, CrossTerminalGUID,
 * connection and path to a Position, followed by two matching groups of Out and In location
 * fields. Every property follows one pattern: the getter returns its backing field, and the setter
 * stores the value and then calls MarkColumnModified with the same name as its Column attribute.
 * Because of ExplicitColumns, only properties that carry Column are mapped. No constructor or
 * PrimaryKey attribute is declared, so the non-nullable GUIDs stay Guid.Empty until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectivityPathList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityPathList : CairsDBRecord<ConnectivityPathList>
    {
        /// <summary>
        /// Keep the string passed to MarkColumnModified identical to the Column name, because the
        /// setter is the only place where a change to this value is reported.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CrossConnectGUID;
        [Column("CrossConnectGUID")]
        public System.Guid CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        private System.Guid _CrossTerminalGUID;
        [Column("CrossTerminalGUID")]
        public System.Guid CrossTerminalGUID
        {
            get { return _CrossTerminalGUID; }
            set { _CrossTerminalGUID = value; MarkColumnModified("CrossTerminalGUID"); }
        }

        /// <summary>
        /// Non-nullable short: a record built in code has Position 0 until it is set, and values
        /// must fit in -32768..32767.
        /// </summary>
        private short _Position;
        [Column("Position")]
        public short Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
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

        /// <summary>
        /// Nullable, unlike CrossConnectGUID and ConnectionGUID, so a row may have no value here;
        /// null is a separate state from Guid.Empty.
        /// </summary>
        private System.Guid? _MultiChannelGUID;
        [Column("MultiChannelGUID")]
        public System.Guid? MultiChannelGUID
        {
            get { return _MultiChannelGUID; }
            set { _MultiChannelGUID = value; MarkColumnModified("MultiChannelGUID"); }
        }

        private System.Guid? _PathUsageGUID;
        [Column("PathUsageGUID")]
        public System.Guid? PathUsageGUID
        {
            get { return _PathUsageGUID; }
            set { _PathUsageGUID = value; MarkColumnModified("PathUsageGUID"); }
        }

        /// <summary>
        /// Always holds a Guid (Guid.Empty if never assigned), whereas InMultipleGUID below may be
        /// null.
        /// </summary>
        private System.Guid _MultipleGUID;
        [Column("MultipleGUID")]
        public System.Guid MultipleGUID
        {
            get { return _MultipleGUID; }
            set { _MultipleGUID = value; MarkColumnModified("MultipleGUID"); }
        }

        /// <summary>
        /// The binding posts are int? while row, block and pin are short?, so the fields accept
        /// different ranges; assigning an int to a short property requires an explicit cast, which
        /// overflows beyond 32767.
        /// </summary>
        private int? _Out_Binding_Post;
        [Column("Out_Binding_Post")]
        public int? Out_Binding_Post
        {
            get { return _Out_Binding_Post; }
            set { _Out_Binding_Post = value; MarkColumnModified("Out_Binding_Post"); }
        }

        /// <summary>
        /// The Out fields from OutFrameGUID through Out_Pin are separate nullable values, so any
        /// subset of them may be null in a single row.
        /// </summary>
        private System.Guid? _OutFrameGUID;
        [Column("OutFrameGUID")]
        public System.Guid? OutFrameGUID
        {
            get { return _OutFrameGUID; }
            set { _OutFrameGUID = value; MarkColumnModified("OutFrameGUID"); }
        }

        private short? _Out_Row;
        [Column("Out_Row")]
        public short? Out_Row
        {
            get { return _Out_Row; }
            set { _Out_Row = value; MarkColumnModified("Out_Row"); }
        }

        private short? _Out_Block;
        [Column("Out_Block")]
        public short? Out_Block
        {
            get { return _Out_Block; }
            set { _Out_Block = value; MarkColumnModified("Out_Block"); }
        }

        private short? _Out_Pin;
        [Column("Out_Pin")]
        public short? Out_Pin
        {
            get { return _Out_Pin; }
            set { _Out_Pin = value; MarkColumnModified("Out_Pin"); }
        }

        /// <summary>
        /// The In group mirrors the Out group field for field and also has InMultipleGUID,
        /// InTerminalGUID and InPathGUID; every In field is nullable.
        /// </summary>
        private System.Guid? _InMultipleGUID;
        [Column("InMultipleGUID")]
        public System.Guid? InMultipleGUID
        {
            get { return _InMultipleGUID; }
            set { _InMultipleGUID = value; MarkColumnModified("InMultipleGUID"); }
        }

        private System.Guid? _InTerminalGUID;
        [Column("InTerminalGUID")]
        public System.Guid? InTerminalGUID
        {
            get { return _InTerminalGUID; }
            set { _InTerminalGUID = value; MarkColumnModified("InTerminalGUID"); }
        }

        private System.Guid? _InPathGUID;
        [Column("InPathGUID")]
        public System.Guid? InPathGUID
        {
            get { return _InPathGUID; }
            set { _InPathGUID = value; MarkColumnModified("InPathGUID"); }
        }

        private int? _In_Binding_Post;
        [Column("In_Binding_Post")]
        public int? In_Binding_Post
        {
            get { return _In_Binding_Post; }
            set { _In_Binding_Post = value; MarkColumnModified("In_Binding_Post"); }
        }

        private System.Guid? _InFrameGUID;
        [Column("InFrameGUID")]
        public System.Guid? InFrameGUID
        {
            get { return _InFrameGUID; }
            set { _InFrameGUID = value; MarkColumnModified("InFrameGUID"); }
        }

        private short? _In_Row;
        [Column("In_Row")]
        public short? In_Row
        {
            get { return _In_Row; }
            set { _In_Row = value; MarkColumnModified("In_Row"); }
        }

        private short? _In_Block;
        [Column("In_Block")]
        public short? In_Block
        {
            get { return _In_Block; }
            set { _In_Block = value; MarkColumnModified("In_Block"); }
        }

        /// <summary>
        /// Last mapped column. A new column must have both a Column attribute and a
        /// MarkColumnModified call with the same name in its setter, or it is not mapped or
        /// reported.
        /// </summary>
        private short? _In_Pin;
        [Column("In_Pin")]
        public short? In_Pin
        {
            get { return _In_Pin; }
            set { _In_Pin = value; MarkColumnModified("In_Pin"); }
        }
    }
}
