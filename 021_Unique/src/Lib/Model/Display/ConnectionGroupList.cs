/*
 * ConnectionGroupList maps the "ConnectionGroupList" table with every ConnectionGroup column, from
 * GUID through the twenty Connection_Misc fields to Connection_Group_Description, plus two
 * nullable path bounds, Start_Path and End_Path. Unlike ConnectionGroup, it declares no PrimaryKey
 * and no ForeignKey navigation properties. Its constructor still assigns a random GUID, and each
 * setter stores the value before passing the column name to MarkColumnModified.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [Serializable]
    [global::Unique.Lib.NPoco.TableName("ConnectionGroupList"), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel]
    public class ConnectionGroupList : CairsDBRecord<ConnectionGroupList>
    {
        /// <summary>
        /// _Start_Path and _End_Path come first and are int?, so a group without a known range
        /// keeps both as null. The remaining fields mirror ConnectionGroup's column list and order.
        /// </summary>
        private int? _Start_Path;
        private int? _End_Path;
        private System.Guid _GUID;
        private System.Guid _SiteGUID;
        private string _Connection_Name;
        private System.Guid _ConnectionTypeGUID;
        private string _Bandwidth;
        private string _Connection_Misc_1;
        private string _Connection_Misc_2;
        private string _Connection_Misc_3;
        private string _Connection_Misc_4;
        private string _Connection_Misc_5;
        private string _Connection_Definition;
        private string _Path_Definition;
        private string _Connection_Misc_6;
        private string _Connection_Misc_7;
        private string _Connection_Misc_8;
        private string _Connection_Misc_9;
        private string _Connection_Misc_10;
        private string _Connection_Misc_11;
        private string _Connection_Misc_12;
        private string _Connection_Misc_13;
        private string _Connection_Misc_14;
        private string _Connection_Misc_15;
        private string _Connection_Misc_16;
        private string _Connection_Misc_17;
        private string _Connection_Misc_18;
        private string _Connection_Misc_19;
        private string _Connection_Misc_20;
        private string _Connection_Group_Description;

        /// <summary>
        /// The constructor gives each new instance its own GUID. The assignment goes through the
        /// setter, so MarkColumnModified("GUID") runs before any caller code.
        /// </summary>
        public ConnectionGroupList()
        {
            this.GUID = Guid.NewGuid();
        }

        /// <summary>
        /// Start_Path and End_Path are independent nullable values. The setters do not require
        /// Start_Path to be at most End_Path, and they do not require both to be set together.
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

        /// <summary>
        /// If End_Path is null while Start_Path has a value, that combination is stored as is. Any
        /// code that builds a range from these two must handle each null separately.
        /// </summary>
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

        /// <summary>
        /// GUID has no PrimaryKey attribute in this class. It is an ordinary column that the
        /// constructor happens to fill.
        /// </summary>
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
        /// SiteGUID is a bare Guid here with no SiteRecord beside it. Resolving the site has to
        /// happen outside this class.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public System.Guid SiteGUID
        {
            get
            {
                return this._SiteGUID;
            }
            set
            {
                this._SiteGUID = value;
                this.MarkColumnModified("SiteGUID");
            }
        }

        /// <summary>
        /// The name is stored untrimmed and may be null. Nothing ties it to the name on a matching
        /// ConnectionGroup row.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Connection_Name
        {
            get
            {
                return this._Connection_Name;
            }
            set
            {
                this._Connection_Name = value;
                this.MarkColumnModified("Connection_Name");
            }
        }

        /// <summary>
        /// ConnectionTypeGUID has no ConnectionType navigation property in this class, only the raw
        /// Guid column.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public System.Guid ConnectionTypeGUID
        {
            get
            {
                return this._ConnectionTypeGUID;
            }
            set
            {
                this._ConnectionTypeGUID = value;
                this.MarkColumnModified("ConnectionTypeGUID");
            }
        }

        /// <summary>
        /// Bandwidth stays free text, exactly as in ConnectionGroup, with no unit parsing.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Bandwidth
        {
            get
            {
                return this._Bandwidth;
            }
            set
            {
                this._Bandwidth = value;
                this.MarkColumnModified("Bandwidth");
            }
        }

        /// <summary>
        /// Connection_Misc_1 to Connection_Misc_5 come before the two definition columns, matching
        /// ConnectionGroup's declaration order. Each has its own field, Column attribute and
        /// MarkColumnModified literal.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_1
        {
            get
            {
                return this._Connection_Misc_1;
            }
            set
            {
                // The field is written before the column is reported. This two-step order is the
                // same in every setter of the class.
                this._Connection_Misc_1 = value;
                this.MarkColumnModified("Connection_Misc_1");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_2
        {
            get
            {
                return this._Connection_Misc_2;
            }
            set
            {
                this._Connection_Misc_2 = value;
                this.MarkColumnModified("Connection_Misc_2");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_3
        {
            get
            {
                return this._Connection_Misc_3;
            }
            set
            {
                this._Connection_Misc_3 = value;
                this.MarkColumnModified("Connection_Misc_3");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_4
        {
            get
            {
                return this._Connection_Misc_4;
            }
            set
            {
                this._Connection_Misc_4 = value;
                this.MarkColumnModified("Connection_Misc_4");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_5
        {
            get
            {
                return this._Connection_Misc_5;
            }
            set
            {
                this._Connection_Misc_5 = value;
                this.MarkColumnModified("Connection_Misc_5");
            }
        }

        /// <summary>
        /// Connection_Definition is carried as opaque text. Nothing in this class reads or
        /// validates it.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Connection_Definition
        {
            get
            {
                return this._Connection_Definition;
            }
            set
            {
                this._Connection_Definition = value;
                this.MarkColumnModified("Connection_Definition");
            }
        }

        /// <summary>
        /// Path_Definition is stored raw. It is not compared with Start_Path or End_Path, even
        /// though all three concern paths.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Path_Definition
        {
            get
            {
                return this._Path_Definition;
            }
            set
            {
                this._Path_Definition = value;
                this.MarkColumnModified("Path_Definition");
            }
        }

        /// <summary>
        /// Connection_Misc_6 starts the second run of generic columns, which continues through
        /// Connection_Misc_20.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_6
        {
            get
            {
                return this._Connection_Misc_6;
            }
            set
            {
                this._Connection_Misc_6 = value;
                this.MarkColumnModified("Connection_Misc_6");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_7
        {
            get
            {
                return this._Connection_Misc_7;
            }
            set
            {
                this._Connection_Misc_7 = value;
                this.MarkColumnModified("Connection_Misc_7");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_8
        {
            get
            {
                return this._Connection_Misc_8;
            }
            set
            {
                this._Connection_Misc_8 = value;
                this.MarkColumnModified("Connection_Misc_8");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_9
        {
            get
            {
                return this._Connection_Misc_9;
            }
            set
            {
                this._Connection_Misc_9 = value;
                this.MarkColumnModified("Connection_Misc_9");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_10
        {
            get
            {
                return this._Connection_Misc_10;
            }
            set
            {
                this._Connection_Misc_10 = value;
                this.MarkColumnModified("Connection_Misc_10");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_11
        {
            get
            {
                return this._Connection_Misc_11;
            }
            set
            {
                this._Connection_Misc_11 = value;
                // When copying between this class and ConnectionGroup, the Connection_Misc numbers
                // line up one to one. Both classes declare the same twenty names with the same
                // types.
                this.MarkColumnModified("Connection_Misc_11");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_12
        {
            get
            {
                return this._Connection_Misc_12;
            }
            set
            {
                this._Connection_Misc_12 = value;
                this.MarkColumnModified("Connection_Misc_12");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_13
        {
            get
            {
                return this._Connection_Misc_13;
            }
            set
            {
                this._Connection_Misc_13 = value;
                this.MarkColumnModified("Connection_Misc_13");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_14
        {
            get
            {
                return this._Connection_Misc_14;
            }
            set
            {
                this._Connection_Misc_14 = value;
                this.MarkColumnModified("Connection_Misc_14");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_15
        {
            get
            {
                return this._Connection_Misc_15;
            }
            set
            {
                this._Connection_Misc_15 = value;
                this.MarkColumnModified("Connection_Misc_15");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_16
        {
            get
            {
                return this._Connection_Misc_16;
            }
            set
            {
                this._Connection_Misc_16 = value;
                this.MarkColumnModified("Connection_Misc_16");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_17
        {
            get
            {
                return this._Connection_Misc_17;
            }
            set
            {
                this._Connection_Misc_17 = value;
                this.MarkColumnModified("Connection_Misc_17");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_18
        {
            get
            {
                return this._Connection_Misc_18;
            }
            set
            {
                this._Connection_Misc_18 = value;
                this.MarkColumnModified("Connection_Misc_18");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_19
        {
            get
            {
                return this._Connection_Misc_19;
            }
            set
            {
                this._Connection_Misc_19 = value;
                this.MarkColumnModified("Connection_Misc_19");
            }
        }

        /// <summary>
        /// This is the last generic column. The generic numbering covers 1 to 20 with no gaps.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Connection_Misc_20
        {
            get
            {
                return this._Connection_Misc_20;
            }
            set
            {
                this._Connection_Misc_20 = value;
                this.MarkColumnModified("Connection_Misc_20");
            }
        }

        /// <summary>
        /// Connection_Group_Description is the final column. It accepts null or any string and is
        /// not linked to Connection_Name.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Connection_Group_Description
        {
            get
            {
                return this._Connection_Group_Description;
            }
            set
            {
                // Reassigning the current value still reports the column, because the setter makes
                // no equality check.
                this._Connection_Group_Description = value;
                this.MarkColumnModified("Connection_Group_Description");
            }
        }
    }
}
