/*
 * ConnectionFillPercentage is a serializable record that maps the "ConnectionFillPercentage" table
 * to five columns: a connection GUID, a status string, two nullable counts and a percentage held
 * as text. Each property setter stores its value and then passes the column's name to
 * MarkColumnModified, which is inherited from CairsDBRecord. Nothing in this class computes or
 * checks the percentage. It also does not check that the counts agree with each other.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [Serializable]
    [global::Unique.Lib.NPoco.TableName("ConnectionFillPercentage"), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel]
    public class ConnectionFillPercentage : CairsDBRecord<ConnectionFillPercentage>
    {
        /// <summary>
        /// The class has no constructor and no field initializers, so every field keeps its CLR
        /// default (null for the strings and the int? counts) until something assigns the matching
        /// property.
        /// </summary>
        private System.Guid _ConnectionGUID;
        private string _Status;
        private int? _Total_Paths_In_Group;
        private int? _Combined_Total;
        private string _Percentage_In_Group;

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
                // The literal must be spelled exactly like the column name, because the compiler
                // does not check it. The setter does not compare old and new values, so assigning
                // the same GUID again still calls MarkColumnModified.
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

        [global::Unique.Lib.NPoco.Column]
        public int? Combined_Total
        {
            get
            {
                return this._Combined_Total;
            }
            set
            {
                this._Combined_Total = value;
                this.MarkColumnModified("Combined_Total");
            }
        }

        /// <summary>
        /// The percentage is a string, not a number, so any arithmetic or formatting happens
        /// outside this class. For example, it does not parse "37.5" or reject an empty value.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Percentage_In_Group
        {
            get
            {
                return this._Percentage_In_Group;
            }
            set
            {
                this._Percentage_In_Group = value;
                this.MarkColumnModified("Percentage_In_Group");
            }
        }
    }
}
