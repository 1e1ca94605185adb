/*
 * Maps one row of the ConfiguredSetComponentButtons table to an object through NPoco attributes;
 * the class name is singular and the table name plural. Each row holds one button's number and
 * settings under a SetMainGUID. Every setter stores its value and then passes its column name to
 * the inherited MarkColumnModified, with no check on the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfiguredSetComponentButtons")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetComponentButton : CairsDBRecord<ConfiguredSetComponentButton>
    {
        /// <summary>
        /// A plain Guid, so it can't hold null. ConfiguredSetDataSync has a Guid? column of the
        /// same name, so copying from there needs .Value, which throws InvalidOperationException
        /// when that value is null.
        /// </summary>
        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        /// <summary>
        /// A byte limits the value to 0–255. Casting a larger int wraps in an unchecked context, so
        /// (byte)257 stores 1 because 257 − 256 = 1.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// Nullable, unlike SetMainGUID above, so a row can leave this reference unset while still
        /// having a set and a button number.
        /// </summary>
        private System.Guid? _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Options;
        [Column("Options")]
        public string Options
        {
            get { return _Options; }
            set { _Options = value; MarkColumnModified("Options"); }
        }

        private string _Intercom_Name;
        [Column("Intercom_Name")]
        public string Intercom_Name
        {
            get { return _Intercom_Name; }
            set { _Intercom_Name = value; MarkColumnModified("Intercom_Name"); }
        }

        private string _Intercom_Address;
        [Column("Intercom_Address")]
        public string Intercom_Address
        {
            get { return _Intercom_Address; }
            set { _Intercom_Address = value; MarkColumnModified("Intercom_Address"); }
        }

        private string _Call_Pickup_Name;
        [Column("Call_Pickup_Name")]
        public string Call_Pickup_Name
        {
            get { return _Call_Pickup_Name; }
            set { _Call_Pickup_Name = value; MarkColumnModified("Call_Pickup_Name"); }
        }

        private string _CPU_Options;
        [Column("CPU_Options")]
        public string CPU_Options
        {
            get { return _CPU_Options; }
            set { _CPU_Options = value; MarkColumnModified("CPU_Options"); }
        }
    }
}
