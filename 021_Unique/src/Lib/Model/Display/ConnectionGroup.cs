/*
 * ConnectionGroup is the editable record for the "ConnectionGroup" table. Its key is the GUID
 * column, declared with AutoIncrement=false, and the constructor fills it with Guid.NewGuid(). The
 * record carries the group's name, its site and connection type GUIDs, bandwidth, two definition
 * strings, a description and twenty generic Connection_Misc columns. Two Ignore-marked properties,
 * SiteRecord and ConnectionTypeRecord, hold related Site and ConnectionType objects, linked by
 * ForeignKey attributes through SiteGUID and ConnectionTypeGUID. Every column setter writes its
 * backing field and then calls MarkColumnModified with the column name.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [Serializable]
    [global::Unique.Lib.NPoco.TableName("ConnectionGroup"), global::Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel]
    public class ConnectionGroup : CairsDBRecord<ConnectionGroup>
    {
        /// <summary>
        /// Each backing field belongs to exactly one Column property. The strings start as null and
        /// the Guids start at their default, except _GUID, which the constructor sets.
        /// </summary>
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
        /// The ForeignKey attribute ties the SiteGUID column to the GUID column of the Site table.
        /// This is a plain auto-property without MarkColumnModified, and nothing here keeps it in
        /// step with SiteGUID. Assigning a Site object therefore leaves SiteGUID unchanged, and
        /// assigning SiteGUID does not clear or reload this property.
        /// </summary>
        [global::Unique.Lib.NPoco.ForeignKey(SourceColumn="SiteGUID", TargetTable="Site", TargetColumn="GUID"), global::Unique.Lib.NPoco.Ignore]
        public global::Unique.Lib.Model.Display.Site SiteRecord { get; set; }
        /// <summary>
        /// This works like SiteRecord, but for ConnectionTypeGUID against ConnectionType.GUID. The
        /// object and the GUID column are set separately and are never synchronised by this class.
        /// </summary>
        [global::Unique.Lib.NPoco.ForeignKey(SourceColumn="ConnectionTypeGUID", TargetTable="ConnectionType", TargetColumn="GUID"), global::Unique.Lib.NPoco.Ignore]
        public global::Unique.Lib.Model.Display.ConnectionType ConnectionTypeRecord { get; set; }

        /// <summary>
        /// Because the key has AutoIncrement=false, the database does not supply it, so every new
        /// instance gets a fresh random GUID here. The assignment goes through the GUID setter, so
        /// "GUID" is already reported to MarkColumnModified before any caller sets another
        /// property.
        /// </summary>
        public ConnectionGroup()
        {
            this.GUID = Guid.NewGuid();
        }

        /// <summary>
        /// GUID is the column named in the PrimaryKey attribute. Reassigning it after construction,
        /// for example to point the object at an existing row, replaces the generated value and
        /// calls MarkColumnModified("GUID") again.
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
        /// SiteGUID is the source column named in SiteRecord's ForeignKey attribute. If you rename
        /// either the property or its MarkColumnModified literal, you must update both, and also
        /// the attribute's SourceColumn string.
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
        /// The name is stored exactly as given. The setter does no trimming, length check,
        /// uniqueness check or null check, so any of those rules must be enforced by whoever
        /// assigns it.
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
        /// ConnectionTypeGUID is the source column in ConnectionTypeRecord's ForeignKey. Like
        /// SiteGUID it is a non-nullable Guid, so an unassigned value is the Guid default rather
        /// than null.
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
        /// Bandwidth is kept as free text. No unit is parsed or validated here, so "100" and "100
        /// Mb" are both accepted unchanged.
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
        /// This is the first of twenty generic string columns. Columns 1 to 5 are declared before
        /// Connection_Definition and Path_Definition, and columns 6 to 20 come after them. Every
        /// one follows the same set-then-mark pattern with its own literal.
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
                // The field is written first and the column name is reported second. Each setter
                // in the class uses this same two-step order.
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
        /// Connection_Definition is opaque text to this class. It is stored without parsing or
        /// validation, and it is never cross-checked against Path_Definition.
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
        /// Path_Definition is also stored as raw text. No format is checked, and nothing here
        /// relates it to any path numbers.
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
        /// Connection_Misc_6 starts the second run of generic columns, which picks up again after
        /// the two definition columns.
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
        /// Connection_Misc_20 is the last of the generic columns, so the numbering runs from 1 to
        /// 20 with no gaps.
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
        /// This is the final column. Like the others it accepts null or any string, and it is not
        /// tied to Connection_Name in any way.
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
                // The setter does not compare the new value with the current one, so reassigning
                // an unchanged description still calls MarkColumnModified.
                this._Connection_Group_Description = value;
                this.MarkColumnModified("Connection_Group_Description");
            }
        }
    }
}
