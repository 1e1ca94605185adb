/*
 * Maps a SystemBulkEdit row to an object through NPoco attributes and exposes only [Column]
 * properties. Every setter stores its value and then calls MarkColumnModified with its column
 * name, and the constructor generates the GUID key because AutoIncrement is false.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemBulkEdit")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemBulkEdit : CairsDBRecord<SystemBulkEdit>
    {
        public SystemBulkEdit()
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
        /// FieldName, NewKey and NewValue are independent strings, and this class does not check
        /// that the key and value agree or that the field exists.
        /// </summary>
        private string _FieldName;
        [Column("FieldName")]
        public string FieldName
        {
            get { return _FieldName; }
            set { _FieldName = value; MarkColumnModified("FieldName"); }
        }

        private string _NewKey;
        [Column("NewKey")]
        public string NewKey
        {
            get { return _NewKey; }
            set { _NewKey = value; MarkColumnModified("NewKey"); }
        }

        private string _NewValue;
        [Column("NewValue")]
        public string NewValue
        {
            get { return _NewValue; }
            set { _NewValue = value; MarkColumnModified("NewValue"); }
        }

        private string _MenuKey;
        [Column("MenuKey")]
        public string MenuKey
        {
            get { return _MenuKey; }
            set { _MenuKey = value; MarkColumnModified("MenuKey"); }
        }

        /// <summary>
        /// This is a non-nullable int, so the count reads 0 on a new instance until assigned and is
        /// never null.
        /// </summary>
        private int _TotalRecords;
        [Column("TotalRecords")]
        public int TotalRecords
        {
            get { return _TotalRecords; }
            set { _TotalRecords = value; MarkColumnModified("TotalRecords"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// UserGUID is a Guid while RootGUID is a Guid?, so RootGUID may be null while UserGUID
        /// always holds a value.
        /// </summary>
        private System.Guid? _RootGUID;
        [Column("RootGUID")]
        public System.Guid? RootGUID
        {
            get { return _RootGUID; }
            set { _RootGUID = value; MarkColumnModified("RootGUID"); }
        }

        /// <summary>
        /// This is a non-nullable byte from 0 to 255 that reads 0 until set, and this class does
        /// not define what each value means.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// MenuData and AdditionalInfo are free strings stored unchanged, and no format is checked
        /// here.
        /// </summary>
        private string _MenuData;
        [Column("MenuData")]
        public string MenuData
        {
            get { return _MenuData; }
            set { _MenuData = value; MarkColumnModified("MenuData"); }
        }

        private string _AdditionalInfo;
        [Column("AdditionalInfo")]
        public string AdditionalInfo
        {
            get { return _AdditionalInfo; }
            set { _AdditionalInfo = value; MarkColumnModified("AdditionalInfo"); }
        }
    }
}
