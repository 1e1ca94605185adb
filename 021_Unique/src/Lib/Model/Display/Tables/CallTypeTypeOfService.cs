/*
 * Maps a CallTypeTypeOfService row that associates a Call_Type string with a type of service. The
 * type of service appears both as a nullable TypeOfServiceGUID and as Type_Of_Service_ID and
 * Type_Of_Service_Name strings, alongside a Description and a Mission_Funded flag. Setters store
 * the value and then name the column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallTypeTypeOfService")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallTypeTypeOfService : CairsDBRecord<CallTypeTypeOfService>
    {
        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Mission_Funded is bool?, so a row can leave it unset; treating null as false is a choice
        /// the caller must make.
        /// </summary>
        private bool? _Mission_Funded;
        [Column("Mission_Funded")]
        public bool? Mission_Funded
        {
            get { return _Mission_Funded; }
            set { _Mission_Funded = value; MarkColumnModified("Mission_Funded"); }
        }

        /// <summary>
        /// Type_Of_Service_ID is a string, separate from the TypeOfServiceGUID above; nothing here
        /// keeps the two in step.
        /// </summary>
        private string _Type_Of_Service_ID;
        [Column("Type_Of_Service_ID")]
        public string Type_Of_Service_ID
        {
            get { return _Type_Of_Service_ID; }
            set { _Type_Of_Service_ID = value; MarkColumnModified("Type_Of_Service_ID"); }
        }

        private string _Type_Of_Service_Name;
        [Column("Type_Of_Service_Name")]
        public string Type_Of_Service_Name
        {
            get { return _Type_Of_Service_Name; }
            set { _Type_Of_Service_Name = value; MarkColumnModified("Type_Of_Service_Name"); }
        }
    }
}
