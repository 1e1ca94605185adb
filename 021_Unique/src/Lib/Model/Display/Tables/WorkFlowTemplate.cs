/*
 * Maps a WorkFlowTemplate row whose primary key is the Work_Center_Template string, not the GUID
 * column. Unlike the GUID-keyed classes in this folder, it has no constructor, so no value is
 * generated for a new instance.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowTemplate")]
    [PrimaryKey("Work_Center_Template", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowTemplate : CairsDBRecord<WorkFlowTemplate>
    {
        /// <summary>
        /// GUID is an ordinary column here, and nothing in this class assigns it. A new instance
        /// keeps the default value of its type until a caller sets it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This string is the declared key, so it is the value that identifies the stored row. A
        /// null value, or one changed after the row was read, no longer matches that row.
        /// </summary>
        private string _Work_Center_Template;
        [Column("Work_Center_Template")]
        public string Work_Center_Template
        {
            get { return _Work_Center_Template; }
            set { _Work_Center_Template = value; MarkColumnModified("Work_Center_Template"); }
        }

        private string _Work_Center_Template_Description;
        [Column("Work_Center_Template_Description")]
        public string Work_Center_Template_Description
        {
            get { return _Work_Center_Template_Description; }
            set { _Work_Center_Template_Description = value; MarkColumnModified("Work_Center_Template_Description"); }
        }
    }
}
