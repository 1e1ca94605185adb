/*
 * Holds the AliFileTransferLog table name and its five column names as string constants, which
 * SchemaName returns and which match the column attributes on DTOBasic.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.AliFileTransferLog
{
    public class SchemaDef
    {

        public const string TableOrViewName = "AliFileTransferLog";

        
        #region FdFields
        public const string FdGuid = "Guid";
        public const string FdAliFileTransferGUID = "AliFileTransferGUID";
        public const string FdDateTime = "Date_Time";
        public const string FdLogType = "Log_Type";
        public const string FdMessages = "Messages";
        #endregion
    }
}
