/*
 * Buffers DTOs of one type as rows in an in-memory DataTable and pushes each filled block to the
 * server with SqlBulkCopy. The constructor first builds a template table by loading the stored
 * DTOs and converting them to a DataSet. It keeps that table's schema in an empty clone, then
 * points the bulk copy at the table name with same-name column mappings. Callers add rows through
 * ProcessRow_Data and call ProcessCurrentBlock to write and reset the buffer, so the size of a
 * block is up to them.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Transfer = Unique.CoreBase.DTO.Transfer;

namespace Unique.Framework.BulkChange
{
    /// <summary>
    /// DTOType must be a reference type with a parameterless constructor that implements IDTOBase
    /// and GUIDField.
    /// </summary>
    public class BlockManager<DTOType> : IBlockManager where DTOType : class, IDTOBase, GUIDField, new()
    {
        #region Built In Objects and States

        private IConnectionManager SqlConnectionForBulk;

        protected DataTable DtTemplate { get; set; }

        protected DataTable DtData { get; set; }


        private SqlBulkCopy SqlBulkCopy { get; set; }

        #endregion
        #region Initialization

        public BlockManager()
        {
            Initialize();
        }

        private void Initialize()
        {
            InitializeTemplateTable();  // run this first to create schema
            // InitializeBulkCopy reads DtData.TableName and DtTemplate.Columns, which are null
            // until the template table exists.
            InitializeBulkCopy();
        }

        public void InitializeTemplateTable()
        {
            DataSet dsTemp;
            using (var daoCommand = new StandardLoadByCriteria<DTOType>())
            {
                // Every stored DTO is loaded only to get the table shape; DtData is a schema-only
                // clone, so none of these rows are bulk copied.
                var dtos = daoCommand.LoadAll();
                dsTemp = Transfer.To.CreateDataSet<DTOType>(dtos);
            }
            DtTemplate = dsTemp.Tables[0];
            DtData = DtTemplate.Clone(); // temporary place before we start the bulk copy
        }

        private void InitializeBulkCopy()
        {
            var daoManager = DAOFactory.CreateGeneralDAOManager();

            SqlConnectionForBulk = daoManager.CreateConnectionManager(ConnectionInitializationBehavior.Lazy);
            SqlBulkCopy = SqlConnectionForBulk.CreateBulkCopyManager();

            SqlBulkCopy.DestinationTableName = DtData.TableName;
            foreach (DataColumn col in DtTemplate.Columns)
                SqlBulkCopy.ColumnMappings.Add(col.ColumnName, col.ColumnName);

            SqlBulkCopy.BulkCopyTimeout = DAOSettings.CommandTimeoutExtended;
        }

        #endregion

        #region Block Operations

        public void ProcessRow_Data(DTOType importData)
        {
            var transferFromDataSet = new Transfer.TransferFromDataSet<DTOType>();
            // The row comes from DtData, so it carries the block's schema; it reaches the server
            // only on the next ProcessCurrentBlock.
            var newRow = DtData.NewRow();
            transferFromDataSet.TransferDTOToDataRow(importData, newRow);
            DtData.Rows.Add(newRow);
        }

        public void ProcessCurrentBlock()
        {
            // An empty block makes no server call.
            if (!HasDataRows())
                return;


            SqlBulkCopy.WriteToServer(DtData);
            // If WriteToServer throws, these lines are skipped and DtData keeps its rows.
            DtData.Dispose();
            DtData = DtTemplate.Clone(); // old memory disposed

        }

        private bool HasDataRows()
        {
            // Returns true on the first row, the same result as Rows.Count > 0.
            foreach (DataRow dr in DtData.Rows)
                return true;
            return false;
        }

        #endregion

        #region Dispose

        private void DoDispose()
        {
            if (SqlBulkCopy != null)
            {
                SqlBulkCopy.Close();
                // Setting null after Close lets a second call skip the bulk copy.
                SqlBulkCopy = null;
            }

            ObjectHelper.DestroyObject(ref SqlConnectionForBulk);
        }

        #endregion


    }
}
