/*
 * Maps a HelpHeader row to a generated GUID key, Header and Body text, and two nullable visibility
 * flags, with each setter reporting its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("HelpHeader")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class HelpHeader : CairsDBRecord<HelpHeader>
    {
        public HelpHeader()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Header and Body are plain strings. The visibility flags below are stored independently
        /// of whether these are empty.
        /// </summary>
        private string _Header;
        [Column("Header")]
        public string Header
        {
            get { return _Header; }
            set { _Header = value; MarkColumnModified("Header"); }
        }

        private string _Body;
        [Column("Body")]
        public string Body
        {
            get { return _Body; }
            set { _Body = value; MarkColumnModified("Body"); }
        }

        /// <summary>
        /// bool? has three states: true, false and null. Nothing here turns null into a default, so
        /// reading .Value on an unset flag throws InvalidOperationException.
        /// </summary>
        private bool? _HeaderVisible;
        [Column("HeaderVisible")]
        public bool? HeaderVisible
        {
            get { return _HeaderVisible; }
            set { _HeaderVisible = value; MarkColumnModified("HeaderVisible"); }
        }

        private bool? _BodyVisible;
        [Column("BodyVisible")]
        public bool? BodyVisible
        {
            get { return _BodyVisible; }
            set { _BodyVisible = value; MarkColumnModified("BodyVisible"); }
        }
    }
}
