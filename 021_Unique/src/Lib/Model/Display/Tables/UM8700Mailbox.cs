/*
 * Describes one mailbox row of the UM8700Mailbox table: its identity, names, flags and optional
 * links to other records by Guid. The object generates its own primary key in the constructor, and
 * every setter reports its column name to MarkColumnModified so the base class knows which columns
 * were assigned. Required links such as SwitchGUID are non-nullable. Optional ones such as
 * UM8700PromptLanguageGUID are Guid? and stay null until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UM8700Mailbox")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UM8700Mailbox : CairsDBRecord<UM8700Mailbox>
    {
        /// <summary>
        /// Because the key is not auto-incremented, a new mailbox gets a random Guid here;
        /// assigning GUID later replaces it and marks the column again.
        /// </summary>
        public UM8700Mailbox()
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
        /// Non-nullable and not set by the constructor, so it must be assigned explicitly for each
        /// new mailbox.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Mailbox_Number and Sponsor_Mailbox_Number are strings, so any leading zeros are kept as
        /// given, and the setters enforce no format.
        /// </summary>
        private string _Mailbox_Number;
        [Column("Mailbox_Number")]
        public string Mailbox_Number
        {
            get { return _Mailbox_Number; }
            set { _Mailbox_Number = value; MarkColumnModified("Mailbox_Number"); }
        }

        /// <summary>
        /// Stored as a single byte, so only codes 0 through 255 fit, and the setter accepts any of
        /// them without checks.
        /// </summary>
        private byte _Mailbox_Type;
        [Column("Mailbox_Type")]
        public byte Mailbox_Type
        {
            get { return _Mailbox_Type; }
            set { _Mailbox_Type = value; MarkColumnModified("Mailbox_Type"); }
        }

        private string _Display_Name;
        [Column("Display_Name")]
        public string Display_Name
        {
            get { return _Display_Name; }
            set { _Display_Name = value; MarkColumnModified("Display_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Middle_Name;
        [Column("Middle_Name")]
        public string Middle_Name
        {
            get { return _Middle_Name; }
            set { _Middle_Name = value; MarkColumnModified("Middle_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        /// <summary>
        /// The flags Allow_ICA, Include_In_Voicemail_Directory, Was_Propagated and Propagate start
        /// false on a new instance. That default is not marked as modified, since only the setters
        /// call MarkColumnModified.
        /// </summary>
        private bool _Allow_ICA;
        [Column("Allow_ICA")]
        public bool Allow_ICA
        {
            get { return _Allow_ICA; }
            set { _Allow_ICA = value; MarkColumnModified("Allow_ICA"); }
        }

        /// <summary>
        /// Optional link: null means no prompt language is assigned, a state that a plain Guid
        /// column could not express.
        /// </summary>
        private System.Guid? _UM8700PromptLanguageGUID;
        [Column("UM8700PromptLanguageGUID")]
        public System.Guid? UM8700PromptLanguageGUID
        {
            get { return _UM8700PromptLanguageGUID; }
            set { _UM8700PromptLanguageGUID = value; MarkColumnModified("UM8700PromptLanguageGUID"); }
        }

        private string _Sponsor_Mailbox_Number;
        [Column("Sponsor_Mailbox_Number")]
        public string Sponsor_Mailbox_Number
        {
            get { return _Sponsor_Mailbox_Number; }
            set { _Sponsor_Mailbox_Number = value; MarkColumnModified("Sponsor_Mailbox_Number"); }
        }

        /// <summary>
        /// Like the prompt language and language pack links, the switch section link is nullable
        /// and starts as null.
        /// </summary>
        private System.Guid? _UM8700SwitchSectionGUID;
        [Column("UM8700SwitchSectionGUID")]
        public System.Guid? UM8700SwitchSectionGUID
        {
            get { return _UM8700SwitchSectionGUID; }
            set { _UM8700SwitchSectionGUID = value; MarkColumnModified("UM8700SwitchSectionGUID"); }
        }

        private string _TTS_Name_Alias;
        [Column("TTS_Name_Alias")]
        public string TTS_Name_Alias
        {
            get { return _TTS_Name_Alias; }
            set { _TTS_Name_Alias = value; MarkColumnModified("TTS_Name_Alias"); }
        }

        private bool _Include_In_Voicemail_Directory;
        [Column("Include_In_Voicemail_Directory")]
        public bool Include_In_Voicemail_Directory
        {
            get { return _Include_In_Voicemail_Directory; }
            set { _Include_In_Voicemail_Directory = value; MarkColumnModified("Include_In_Voicemail_Directory"); }
        }

        private bool _Was_Propagated;
        [Column("Was_Propagated")]
        public bool Was_Propagated
        {
            get { return _Was_Propagated; }
            set { _Was_Propagated = value; MarkColumnModified("Was_Propagated"); }
        }

        private bool _Propagate;
        [Column("Propagate")]
        public bool Propagate
        {
            get { return _Propagate; }
            set { _Propagate = value; MarkColumnModified("Propagate"); }
        }

        private System.Guid? _UM8700LanguagePackGUID;
        [Column("UM8700LanguagePackGUID")]
        public System.Guid? UM8700LanguagePackGUID
        {
            get { return _UM8700LanguagePackGUID; }
            set { _UM8700LanguagePackGUID = value; MarkColumnModified("UM8700LanguagePackGUID"); }
        }
    }
}
