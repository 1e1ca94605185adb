/*
 * ConnectionGroupPathRange maps the "ConnectionGroupPathRange" table to a GUID and an optional
 * start and end path. The constructor assigns a random GUID through its setter, so that column is
 * marked before any other assignment.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [Serializable]
    [global::Unique.Lib.NPoco.TableName("ConnectionGroupPathRange"), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel]
    public class ConnectionGroupPathRange : CairsDBRecord<ConnectionGroupPathRange>
    {
        private System.Guid _GUID;
        private int? _Start_Path;
        private int? _End_Path;

        public ConnectionGroupPathRange()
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

        /// <summary>
        /// Both bounds are int?, so a range can be open at either end. No rule orders them:
        /// Start_Path=10 with End_Path=4 is stored exactly as given.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public int? Start_Path
        {
            get
            {
                return this._Start_Path;
            }
            set
            {
                this._Start_Path = value;
                this.MarkColumnModified("Start_Path");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public int? End_Path
        {
            get
            {
                return this._End_Path;
            }
            set
            {
                this._End_Path = value;
                this.MarkColumnModified("End_Path");
            }
        }
    }
}
