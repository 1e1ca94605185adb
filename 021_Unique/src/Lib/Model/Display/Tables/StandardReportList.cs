/*
 * Maps rows of the StandardReportList table into a record with a report's name, type, description,
 * file name, file type and scheduling fields. The type is held as text here, unlike the type GUID
 * that StandardReportMain carries. No primary key or constructor is declared, so GUID is
 * Guid.Empty until assigned, and every setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardReportList")]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardReportList : CairsDBRecord<StandardReportList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Standard_Report_Name;
        [Column("Standard_Report_Name")]
        public string Standard_Report_Name
        {
            get { return _Standard_Report_Name; }
            set { _Standard_Report_Name = value; MarkColumnModified("Standard_Report_Name"); }
        }

        private string _Standard_Report_Type;
        [Column("Standard_Report_Type")]
        public string Standard_Report_Type
        {
            get { return _Standard_Report_Type; }
            set { _Standard_Report_Type = value; MarkColumnModified("Standard_Report_Type"); }
        }

        private string _Standard_Report_Description;
        [Column("Standard_Report_Description")]
        public string Standard_Report_Description
        {
            get { return _Standard_Report_Description; }
            set { _Standard_Report_Description = value; MarkColumnModified("Standard_Report_Description"); }
        }

        /// <summary>
        /// File name and file type are separate columns, and nothing here joins them.
        /// </summary>
        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

        private string _File_Type;
        [Column("File_Type")]
        public string File_Type
        {
            get { return _File_Type; }
            set { _File_Type = value; MarkColumnModified("File_Type"); }
        }

        /// <summary>
        /// As a nullable byte, this is null when unset, and any value is limited to 0 through 255.
        /// Nothing here narrows that range further.
        /// </summary>
        private byte? _Scheduled_Month;
        [Column("Scheduled_Month")]
        public byte? Scheduled_Month
        {
            get { return _Scheduled_Month; }
            set { _Scheduled_Month = value; MarkColumnModified("Scheduled_Month"); }
        }

        /// <summary>
        /// This takes the same nullable byte form as Scheduled_Month, and the class applies no
        /// range check to either.
        /// </summary>
        private byte? _Scheduled_Day_of_Week;
        [Column("Scheduled_Day_of_Week")]
        public byte? Scheduled_Day_of_Week
        {
            get { return _Scheduled_Day_of_Week; }
            set { _Scheduled_Day_of_Week = value; MarkColumnModified("Scheduled_Day_of_Week"); }
        }

        /// <summary>
        /// The start time is text rather than a time type, so it is not parsed or validated on
        /// assignment.
        /// </summary>
        private string _Scheduled_Start_Time;
        [Column("Scheduled_Start_Time")]
        public string Scheduled_Start_Time
        {
            get { return _Scheduled_Start_Time; }
            set { _Scheduled_Start_Time = value; MarkColumnModified("Scheduled_Start_Time"); }
        }
    }
}
