/*
 * ConnectionGroupMultipleList maps the "ConnectionGroupMultipleList" table to rows made of group,
 * path, multiple and terminal GUIDs plus a path number. Its shape matches
 * ConnectionGroupCrossImportDetailList, except that MultipleGUID takes the place of DetailGUID. It
 * has no primary key and no constructor, and each setter reports its column name to
 * MarkColumnModified.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [Serializable]
    [global::Unique.Lib.NPoco.TableName("ConnectionGroupMultipleList"), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel]
    public class ConnectionGroupMultipleList : CairsDBRecord<ConnectionGroupMultipleList>
    {
        private System.Guid _GroupGUID;
        private System.Guid _PathGUID;
        /// <summary>
        /// MultipleGUID is a plain Guid column with no ForeignKey attribute. The class never loads
        /// any object for it.
        /// </summary>
        private System.Guid _MultipleGUID;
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
        public System.Guid MultipleGUID
        {
            get
            {
                return this._MultipleGUID;
            }
            set
            {
                this._MultipleGUID = value;
                this.MarkColumnModified("MultipleGUID");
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
        /// Path_Number is a non-nullable int, so an unset row reads 0. No check links it to a
        /// group's path range.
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
                // Any int is accepted, including negative values. The setter stores it without any
                // comparison against other rows.
                this._Path_Number = value;
                this.MarkColumnModified("Path_Number");
            }
        }
    }
}
