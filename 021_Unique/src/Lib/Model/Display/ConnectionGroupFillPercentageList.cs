/*
 * ConnectionGroupFillPercentageList maps the "ConnectionGroupFillPercentageList" table to one
 * summary row per connection group. Each row holds the group's GUID, name, site GUID and site
 * name, five nullable path counts and a decimal availability percentage. The constructor assigns a
 * fresh GUID, and each setter reports its column name to MarkColumnModified. The class stores the
 * counts and the percentage as given and never derives one from the other.
 */
namespace Unique.Lib.Model.Display
{
    using System;

    [Serializable]
    [global::Unique.Lib.NPoco.TableName("ConnectionGroupFillPercentageList"), global::Unique.Lib.NPoco.ExplicitColumns, global::Unique.Lib.NPoco.DisplayModel]
    public class ConnectionGroupFillPercentageList : CairsDBRecord<ConnectionGroupFillPercentageList>
    {
        private System.Guid _GUID;
        private string _Connection_Name;
        private System.Guid _SiteGUID;
        private string _Primary_Site;
        /// <summary>
        /// Total_Paths, Total_Working, Total_Bad, Total_In_Use and Total_Reserved are all int?, so
        /// a missing count is null, not 0. Nothing here checks that the parts add up to
        /// Total_Paths.
        /// </summary>
        private int? _Total_Paths;
        private int? _Total_Working;
        private int? _Total_Bad;
        private int? _Total_In_Use;
        private int? _Total_Reserved;
        /// <summary>
        /// Percent_Available is a non-nullable decimal, so it always has a value. When it is never
        /// set it reads 0, which looks the same as a group with nothing available.
        /// </summary>
        private decimal _Percent_Available;

        /// <summary>
        /// Even though no PrimaryKey attribute is declared here, every new instance still gets a
        /// random GUID. Because the assignment uses the setter, "GUID" is passed to
        /// MarkColumnModified during construction.
        /// </summary>
        public ConnectionGroupFillPercentageList()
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
        /// Primary_Site is text stored beside SiteGUID. The class does not keep the two in step, so
        /// changing SiteGUID leaves the old site name in place.
        /// </summary>
        [global::Unique.Lib.NPoco.Column]
        public string Primary_Site
        {
            get
            {
                return this._Primary_Site;
            }
            set
            {
                this._Primary_Site = value;
                this.MarkColumnModified("Primary_Site");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public int? Total_Paths
        {
            get
            {
                return this._Total_Paths;
            }
            set
            {
                this._Total_Paths = value;
                this.MarkColumnModified("Total_Paths");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public int? Total_Working
        {
            get
            {
                return this._Total_Working;
            }
            set
            {
                this._Total_Working = value;
                this.MarkColumnModified("Total_Working");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public int? Total_Bad
        {
            get
            {
                return this._Total_Bad;
            }
            set
            {
                this._Total_Bad = value;
                this.MarkColumnModified("Total_Bad");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public int? Total_In_Use
        {
            get
            {
                return this._Total_In_Use;
            }
            set
            {
                this._Total_In_Use = value;
                this.MarkColumnModified("Total_In_Use");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public int? Total_Reserved
        {
            get
            {
                return this._Total_Reserved;
            }
            set
            {
                this._Total_Reserved = value;
                this.MarkColumnModified("Total_Reserved");
            }
        }

        [global::Unique.Lib.NPoco.Column]
        public decimal Percent_Available
        {
            get
            {
                return this._Percent_Available;
            }
            set
            {
                // The value is stored as given. Nothing limits it to 0–100 or rounds it, so 150.5m
                // or -1m would be kept unchanged.
                this._Percent_Available = value;
                this.MarkColumnModified("Percent_Available");
            }
        }
    }
}
