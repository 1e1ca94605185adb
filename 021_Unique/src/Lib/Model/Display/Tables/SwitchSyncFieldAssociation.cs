/*
 * Maps one row of SwitchSyncFieldAssociation, which links an internal table and column name to an
 * external column name for one switch sync project, with an optional default value. The
 * constructor generates the GUID key, and each setter passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncFieldAssociation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncFieldAssociation : CairsDBRecord<SwitchSyncFieldAssociation>
    {
        public SwitchSyncFieldAssociation()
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

        private System.Guid _SwitchSyncProjectGUID;
        [Column("SwitchSyncProjectGUID")]
        public System.Guid SwitchSyncProjectGUID
        {
            get { return _SwitchSyncProjectGUID; }
            set { _SwitchSyncProjectGUID = value; MarkColumnModified("SwitchSyncProjectGUID"); }
        }

        /// <summary>
        /// The table and column names are held as plain strings, and this class does not check that
        /// they name an existing table or column.
        /// </summary>
        private string _InternalColumnName;
        [Column("InternalColumnName")]
        public string InternalColumnName
        {
            get { return _InternalColumnName; }
            set { _InternalColumnName = value; MarkColumnModified("InternalColumnName"); }
        }

        private string _InternalTableName;
        [Column("InternalTableName")]
        public string InternalTableName
        {
            get { return _InternalTableName; }
            set { _InternalTableName = value; MarkColumnModified("InternalTableName"); }
        }

        /// <summary>
        /// ExternalColumnName has no table partner here, so within a project the external side is
        /// identified by column name alone.
        /// </summary>
        private string _ExternalColumnName;
        [Column("ExternalColumnName")]
        public string ExternalColumnName
        {
            get { return _ExternalColumnName; }
            set { _ExternalColumnName = value; MarkColumnModified("ExternalColumnName"); }
        }

        /// <summary>
        /// DefaultValue is a string whatever the type of the target column, so any conversion must
        /// happen where the value is used. It starts as null.
        /// </summary>
        private string _DefaultValue;
        [Column("DefaultValue")]
        public string DefaultValue
        {
            get { return _DefaultValue; }
            set { _DefaultValue = value; MarkColumnModified("DefaultValue"); }
        }
    }
}
