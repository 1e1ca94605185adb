/*
 * Maps rows of ImportProject, holding a name, a connection string, a query text, an action text
 * and a description under a client-made GUID key. All five text columns are plain strings with no
 * validation or parsing in this class, and each setter records its column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ImportProject")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ImportProject : CairsDBRecord<ImportProject>
    {
        public ImportProject()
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

        private string _ProjectName;
        [Column("ProjectName")]
        public string ProjectName
        {
            get { return _ProjectName; }
            set { _ProjectName = value; MarkColumnModified("ProjectName"); }
        }

        /// <summary>
        /// ConnString and Query are stored as given. This class neither opens a connection nor runs
        /// the query, so whatever reads them must handle null or empty values.
        /// </summary>
        private string _ConnString;
        [Column("ConnString")]
        public string ConnString
        {
            get { return _ConnString; }
            set { _ConnString = value; MarkColumnModified("ConnString"); }
        }

        private string _Query;
        [Column("Query")]
        public string Query
        {
            get { return _Query; }
            set { _Query = value; MarkColumnModified("Query"); }
        }

        private string _Action;
        [Column("Action")]
        public string Action
        {
            get { return _Action; }
            set { _Action = value; MarkColumnModified("Action"); }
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
