/*
 * ConnectionFillPercentage_Group maps the "ConnectionFillPercentage_Group" table to three columns:
 * a connection GUID, a status and a nullable path count. These are the same three columns that
 * open ConnectionFillPercentage, and each setter reports its column name to MarkColumnModified.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [global::Unique.Lib.NPoco.TableName("ConnectionFillPercentage_Group"), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel, Serializable]
    public class ConnectionFillPercentage_Group : CairsDBRecord<ConnectionFillPercentage_Group>
    {
        private System.Guid _ConnectionGUID;
        private string _Status;
        private int? _Total_Paths_In_Group;

        [global::Unique.Lib.NPoco.Column]
        public System.Guid ConnectionGUID
        {
            get
            {
                return this._ConnectionGUID;
            }
            set
            {
                this._ConnectionGUID = value;
                this.MarkColumnModified("ConnectionGUID");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Status
        {
            get
            {
                return this._Status;
            }
            set
            {
                this._Status = value;
                this.MarkColumnModified("Status");
            }
        }

        /// <summary>
        /// Total_Paths_In_Group is int?, so a row with no count reads back as null rather than 0.
        /// Callers must handle HasValue before doing arithmetic with it.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public int? Total_Paths_In_Group
        {
            get
            {
                return this._Total_Paths_In_Group;
            }
            set
            {
                this._Total_Paths_In_Group = value;
                this.MarkColumnModified("Total_Paths_In_Group");
            }
        }
    }
}
