/*
 * Maps a DbToolSQLSyntax row, which pairs a Syntax text and a Message text with three byte codes
 * and a RunOrder number, under a generated GUID key. MetaFileImportGUID is nullable, so a row may
 * carry no import reference. The class only carries these values: nothing here runs the syntax or
 * sorts rows by RunOrder.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DbToolSQLSyntax")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DbToolSQLSyntax : CairsDBRecord<DbToolSQLSyntax>
    {
        public DbToolSQLSyntax()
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

        private System.Guid? _MetaFileImportGUID;
        [Column("MetaFileImportGUID")]
        public System.Guid? MetaFileImportGUID
        {
            get { return _MetaFileImportGUID; }
            set { _MetaFileImportGUID = value; MarkColumnModified("MetaFileImportGUID"); }
        }

        /// <summary>
        /// Status, Query_Type and Instance are bytes, so each holds 0 to 255. This class gives them
        /// no meaning and checks no range beyond that type.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private byte _Query_Type;
        [Column("Query_Type")]
        public byte Query_Type
        {
            get { return _Query_Type; }
            set { _Query_Type = value; MarkColumnModified("Query_Type"); }
        }

        private byte _Instance;
        [Column("Instance")]
        public byte Instance
        {
            get { return _Instance; }
            set { _Instance = value; MarkColumnModified("Instance"); }
        }

        /// <summary>
        /// RunOrder is a short, so it spans -32768 to 32767. Any ordering by it is left to the
        /// query that reads these rows.
        /// </summary>
        private short _RunOrder;
        [Column("RunOrder")]
        public short RunOrder
        {
            get { return _RunOrder; }
            set { _RunOrder = value; MarkColumnModified("RunOrder"); }
        }

        private string _Syntax;
        [Column("Syntax")]
        public string Syntax
        {
            get { return _Syntax; }
            set { _Syntax = value; MarkColumnModified("Syntax"); }
        }

        private string _Message;
        [Column("Message")]
        public string Message
        {
            get { return _Message; }
            set { _Message = value; MarkColumnModified("Message"); }
        }
    }
}
