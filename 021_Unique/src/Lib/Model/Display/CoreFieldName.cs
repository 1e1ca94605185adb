/*
 * Maps CoreFieldName rows, each pairing a Standard_Name, which is the primary key, with a
 * Custom_Name. The constructor assigns nothing, so both strings stay null and unmarked until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("CoreFieldName")]
    [PrimaryKey("Standard_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class CoreFieldName : CairsDBRecord<CoreFieldName>
    {
        #region Constructor

        // This table does not use a GUID primary key

        public CoreFieldName()
        {
        }

        #endregion Constructor



        #region Database Columns

        private string _Standard_Name;
        [Column]
        public string Standard_Name
        {
            get { return _Standard_Name; }
            set { _Standard_Name = value; MarkColumnModified("Standard_Name"); }
        }

        /// <summary>
        /// Stored and marked the same way as Standard_Name, with a null value passed through
        /// unchanged.
        /// </summary>
        private string _Custom_Name;
        [Column]
        public string Custom_Name
        {
            get { return _Custom_Name; }
            set { _Custom_Name = value; MarkColumnModified("Custom_Name"); }
        }

        #endregion Database Columns


    }
}
