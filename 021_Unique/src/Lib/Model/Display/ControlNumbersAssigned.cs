/*
 * Maps a ControlNumbersAssigned row that ties a toll ticket main record to a control number, with
 * an optional TCO and org. Each Guid column has a matching ForeignKey-tagged record property.
 * TTMainGUID and Control_Number_Guid are required, and the other two are nullable. Setters forward
 * exact column names to MarkColumnModified, so renaming a property means changing its string as
 * well.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("ControlNumbersAssigned")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class ControlNumbersAssigned : CairsDBRecord<ControlNumbersAssigned>
    {
        #region Constructor

        /// <summary>
        /// Because AutoIncrement is off, the GUID assigned here is the primary key each new
        /// instance carries into its insert.
        /// </summary>
        public ControlNumbersAssigned()
        {
            this.GUID = Guid.NewGuid();
        }

        #endregion Constructor



        #region Database Columns

        private Guid _GUID;
        [Column]
        public Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private Guid _TTMainGUID;
        [Column]
        public Guid TTMainGUID
        {
            get { return _TTMainGUID; }
            set { _TTMainGUID = value; MarkColumnModified("TTMainGUID"); }
        }

        private Guid _Control_Number_Guid;
        [Column]
        public Guid Control_Number_Guid
        {
            get { return _Control_Number_Guid; }
            set { _Control_Number_Guid = value; MarkColumnModified("Control_Number_Guid"); }
        }

        /// <summary>
        /// The property is spelled TCOGuid here, while ControlNumberBillingAssoc uses TCOGUID, and
        /// the ForeignKey SourceColumn below repeats this exact casing.
        /// </summary>
        private Guid? _TCOGuid;
        [Column]
        public Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        private Guid? _OrgGUID;
        [Column]
        public Guid? OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }

        #endregion Database Columns

        #region Foreign Records

        [ForeignKey(SourceColumn = "TTMainGUID", TargetTable = "TollTicketMain", TargetColumn = "GUID")]
        [Ignore]
        public TollTicketMain TTMainRecord { get; set; }

        [ForeignKey(SourceColumn = "Control_Number_Guid", TargetTable = "TollTicketControlNumbers", TargetColumn = "GUID")]
        [Ignore]
        public TollTicketControlNumber Control_Number_Record { get; set; }

        [ForeignKey(SourceColumn = "TCOGuid", TargetTable = "TCOMain", TargetColumn = "GUID")]
        [Ignore]
        public TCOMain TCORecord { get; set; }

        [ForeignKey(SourceColumn = "OrgGUID", TargetTable = "OrgData", TargetColumn = "GUID")]
        [Ignore]
        public OrgDatum OrgRecord { get; set; }

        #endregion Foreign Records

    }
}
