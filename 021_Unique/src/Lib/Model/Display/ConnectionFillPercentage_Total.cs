/*
 * ConnectionFillPercentage_Total maps the "ConnectionFillPercentage_Total" table to just a
 * connection GUID and a nullable combined total. Each setter stores the value and reports its
 * column name to MarkColumnModified.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [global::Unique.Lib.NPoco.TableName("ConnectionFillPercentage_Total"), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel, Serializable]
    public class ConnectionFillPercentage_Total : CairsDBRecord<ConnectionFillPercentage_Total>
    {
        private System.Guid _ConnectionGUID;
        private int? _Combined_Total;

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

        /// <summary>
        /// Combined_Total is nullable in the same way as in ConnectionFillPercentage, so a missing
        /// total stays null and is not turned into zero.
        /// </summary>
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
    }
}
