/*
 * ConnectionGroupCrossImportDetailList maps the "ConnectionGroupCrossImportDetailList" table to
 * one row per combination of group, path, detail and terminal GUIDs, plus a path number. It
 * declares no primary key and no constructor. Each setter stores its value and then reports the
 * column name to MarkColumnModified.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [Serializable]
    [global::Unique.Lib.NPoco.TableName("ConnectionGroupCrossImportDetailList"), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel]
    public class ConnectionGroupCrossImportDetailList : CairsDBRecord<ConnectionGroupCrossImportDetailList>
    {
        /// <summary>
        /// All four GUIDs are plain Guid columns without ForeignKey attributes, so this class
        /// exposes no navigation objects for them.
        /// </summary>
        private System.Guid _GroupGUID;
        private System.Guid _PathGUID;
        private System.Guid _DetailGUID;
        private System.Guid _TerminalGUID;
        private int _Path_Number;

        [global::Unique.Lib.NPoco.Column]
        public System.Guid GroupGUID
        {
            get
            {
                return this._GroupGUID;
            }
            set
            {
                this._GroupGUID = value;
                this.MarkColumnModified("GroupGUID");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public System.Guid PathGUID
        {
            get
            {
                return this._PathGUID;
            }
            set
            {
                this._PathGUID = value;
                this.MarkColumnModified("PathGUID");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public System.Guid DetailGUID
        {
            get
            {
                return this._DetailGUID;
            }
            set
            {
                this._DetailGUID = value;
                this.MarkColumnModified("DetailGUID");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public System.Guid TerminalGUID
        {
            get
            {
                return this._TerminalGUID;
            }
            set
            {
                this._TerminalGUID = value;
                this.MarkColumnModified("TerminalGUID");
            }
        }

        /// <summary>
        /// Path_Number is a non-nullable int, unlike the int? counts elsewhere. A row that never
        /// sets it therefore reads 0, and null cannot be represented.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public int Path_Number
        {
            get
            {
                return this._Path_Number;
            }
            set
            {
                // The setter accepts any int, including zero and negative values. No range check
                // is made against a group's start and end paths.
                this._Path_Number = value;
                this.MarkColumnModified("Path_Number");
            }
        }
    }
}
