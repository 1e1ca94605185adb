/*
 * ConnectionGroupRun is a keyed, editable record for the "ConnectionGroupRun" table. It describes
 * one numbered run within a connection group, with a text identifier and start and end path
 * numbers. Its GUID key has AutoIncrement=false and is filled by the constructor.
 * ConnectionGroupGUID links to ConnectionGroup.GUID through an Ignore-marked ConnectionGroupRecord
 * property. Each column setter stores its value and then calls MarkColumnModified with the column
 * name.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [Serializable]
    [global::Unique.Lib.NPoco.TableName("ConnectionGroupRun"), global::Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel]
    public class ConnectionGroupRun : CairsDBRecord<ConnectionGroupRun>
    {
        private System.Guid _GUID;
        private System.Guid _ConnectionGroupGUID;
        private int _Connection_Group_Run_Number;
        private string _Connection_Group_Run_Identifier;
        private int _Start_Path_Number;
        private int _End_Path_Number;

        /// <summary>
        /// ConnectionGroupRecord is a plain auto-property and is not synchronised with
        /// ConnectionGroupGUID. Setting one leaves the other unchanged, and setting it does not
        /// call MarkColumnModified.
        /// </summary>
        [global::Unique.Lib.NPoco.ForeignKey(SourceColumn="ConnectionGroupGUID", TargetTable="ConnectionGroup", TargetColumn="GUID"), global::Unique.Lib.NPoco.Ignore]
        public global::Unique.Lib.Model.Display.ConnectionGroup ConnectionGroupRecord { get; set; }

        /// <summary>
        /// The database does not generate this key, so each new run gets a random GUID here. Going
        /// through the setter marks "GUID" at construction time.
        /// </summary>
        public ConnectionGroupRun()
        {
            this.GUID = Guid.NewGuid();
        }

        [global::Unique.Lib.NPoco.Column]
        public System.Guid GUID
        {
            get
            {
                return this._GUID;
            }
            set
            {
                this._GUID = value;
                this.MarkColumnModified("GUID");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public System.Guid ConnectionGroupGUID
        {
            get
            {
                return this._ConnectionGroupGUID;
            }
            set
            {
                this._ConnectionGroupGUID = value;
                this.MarkColumnModified("ConnectionGroupGUID");
            }
        }

        /// <summary>
        /// The run number is a non-nullable int that defaults to 0. Nothing here makes it unique
        /// within its group.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public int Connection_Group_Run_Number
        {
            get
            {
                return this._Connection_Group_Run_Number;
            }
            set
            {
                this._Connection_Group_Run_Number = value;
                this.MarkColumnModified("Connection_Group_Run_Number");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Group_Run_Identifier
        {
            get
            {
                return this._Connection_Group_Run_Identifier;
            }
            set
            {
                this._Connection_Group_Run_Identifier = value;
                this.MarkColumnModified("Connection_Group_Run_Identifier");
            }
        }

        /// <summary>
        /// Start_Path_Number and End_Path_Number are non-nullable ints, unlike the int? bounds in
        /// ConnectionGroupPathRange, so an unset run reads 0 to 0. Neither setter checks that start
        /// is at most end.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public int Start_Path_Number
        {
            get
            {
                return this._Start_Path_Number;
            }
            set
            {
                this._Start_Path_Number = value;
                this.MarkColumnModified("Start_Path_Number");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public int End_Path_Number
        {
            get
            {
                return this._End_Path_Number;
            }
            set
            {
                this._End_Path_Number = value;
                this.MarkColumnModified("End_Path_Number");
            }
        }
    }
}
