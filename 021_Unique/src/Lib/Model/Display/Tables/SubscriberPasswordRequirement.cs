/*
 * Maps a row of SubscriberPasswordRequirements onto a serializable record whose properties hold
 * length limits and per-kind character counts. As in the other records, each setter stores its
 * value and then passes the matching column name to MarkColumnModified. Unlike the notes view,
 * this class names ID as its primary key with AutoIncrement off, so the caller supplies the key
 * value instead of the database generating it on insert.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberPasswordRequirements")]
    [PrimaryKey("ID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberPasswordRequirement : CairsDBRecord<SubscriberPasswordRequirement>
    {
        /// <summary>
        /// A byte, so the key can hold only 0 through 255. A value such as 300 cannot be assigned
        /// without an explicit cast, and an unchecked cast would wrap it to 44.
        /// </summary>
        private byte _ID;
        [Column("ID")]
        public byte ID
        {
            get { return _ID; }
            set { _ID = value; MarkColumnModified("ID"); }
        }

        /// <summary>
        /// The setter accepts any int, negative included, and does not compare it with
        /// Maximum_Length. Whoever sets the two values must keep them consistent.
        /// </summary>
        private int _Minimum_Length;
        [Column("Minimum_Length")]
        public int Minimum_Length
        {
            get { return _Minimum_Length; }
            set { _Minimum_Length = value; MarkColumnModified("Minimum_Length"); }
        }

        private int _Maximum_Length;
        [Column("Maximum_Length")]
        public int Maximum_Length
        {
            get { return _Maximum_Length; }
            set { _Maximum_Length = value; MarkColumnModified("Maximum_Length"); }
        }

        private string _Special_Characters;
        [Column("Special_Characters")]
        public string Special_Characters
        {
            get { return _Special_Characters; }
            set { _Special_Characters = value; MarkColumnModified("Special_Characters"); }
        }

        private int _Number_Of_Special_Characters;
        [Column("Number_Of_Special_Characters")]
        public int Number_Of_Special_Characters
        {
            get { return _Number_Of_Special_Characters; }
            set { _Number_Of_Special_Characters = value; MarkColumnModified("Number_Of_Special_Characters"); }
        }

        private int _Number_Of_Numeric_Characters;
        [Column("Number_Of_Numeric_Characters")]
        public int Number_Of_Numeric_Characters
        {
            get { return _Number_Of_Numeric_Characters; }
            set { _Number_Of_Numeric_Characters = value; MarkColumnModified("Number_Of_Numeric_Characters"); }
        }

        private int _Number_Of_Uppercase_Letters;
        [Column("Number_Of_Uppercase_Letters")]
        public int Number_Of_Uppercase_Letters
        {
            get { return _Number_Of_Uppercase_Letters; }
            set { _Number_Of_Uppercase_Letters = value; MarkColumnModified("Number_Of_Uppercase_Letters"); }
        }

        private int _Number_Of_Lowercase_Letters;
        [Column("Number_Of_Lowercase_Letters")]
        public int Number_Of_Lowercase_Letters
        {
            get { return _Number_Of_Lowercase_Letters; }
            set { _Number_Of_Lowercase_Letters = value; MarkColumnModified("Number_Of_Lowercase_Letters"); }
        }
    }
}
