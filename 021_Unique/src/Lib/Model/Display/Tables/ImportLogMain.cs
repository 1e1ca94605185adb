/*
 * Maps rows of ImportLogMain, holding a client-made GUID key, an optional link to an import
 * project, DeleteAction and Description text, and an optional activity timestamp. The constructor
 * sets the key through its setter, so the key column is marked modified from the start.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ImportLogMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ImportLogMain : CairsDBRecord<ImportLogMain>
    {
        public ImportLogMain()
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
        /// ImportProjectGUID is nullable, so a log row can exist with no project linked, unlike the
        /// non-nullable ImportProjGUID in the association tables.
        /// </summary>
        private System.Guid? _ImportProjectGUID;
        [Column("ImportProjectGUID")]
        public System.Guid? ImportProjectGUID
        {
            get { return _ImportProjectGUID; }
            set { _ImportProjectGUID = value; MarkColumnModified("ImportProjectGUID"); }
        }

        private string _DeleteAction;
        [Column("DeleteAction")]
        public string DeleteAction
        {
            get { return _DeleteAction; }
            set { _DeleteAction = value; MarkColumnModified("DeleteAction"); }
        }

        /// <summary>
        /// ActivityDate is a nullable DateTime and is not stamped here; it stays null until a
        /// caller sets it.
        /// </summary>
        private System.DateTime? _ActivityDate;
        [Column("ActivityDate")]
        public System.DateTime? ActivityDate
        {
            get { return _ActivityDate; }
            set { _ActivityDate = value; MarkColumnModified("ActivityDate"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}
