/*
 * Moves customer-code-to-site links out of the SiteGUID column of BillingCustomerCode into the
 * CustomerCodeSiteAssoc table. The conversion does nothing unless BillingCustomerCode exists and
 * still has that column. Otherwise it creates the association table and
 * CustomerCodeBilledAssignmentAssoc if they are missing. It then inserts one association per
 * customer code that has a site, followed by the grouped site and customer code pairs read from
 * the assignment table. AddAssocIfMissing queries before each insert, so a pair found in both
 * sources, or on a second run, is stored only once.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Collections.Generic;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore.DDL.Command;
using Unique.DTO.Table.CustomerCodeSiteAssoc;
using Unique.CoreBase.DTO;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.Search;
using Unique.DTO.Model;
using Unique.CAIRS.Common.Schema;

namespace Unique.CAIRS.Repairs.Billing
{
    public class TransferToCustomerCodeSiteAssoc : BaseConvertData
    {
        /// <summary>
        /// The same column name is read from BillingCustomerCode, used in the association search,
        /// and mapped on DTOSiteCustomerAssoc.
        /// </summary>
        private const string FnSiteGuidOld = "SiteGUID";
        public override string NeededVersion => "4.0.14.21105";
        public override string ConversionName => "Transfer Customer Code Site to Site Assoc";
        public override bool SkipThisConversion => false;
        public override IClsConvertData.RunBeforeOption RunBeforeSetting =>
            IClsConvertData.RunBeforeOption.BeforeTableRecreate;

        private RepairSchemaHelper _Schema { get; set; }

        public override void RunConversion(IConvertDataParams @params)
        {
            _Schema = new RepairSchemaHelper(@params);

            if (!CustomerCodeTableExists()) return;

            DataTable custCodeTable = SelectAllFromCustomerCode();
            // Once the column is gone from BillingCustomerCode, the conversion returns here and
            // does nothing.
            if (!custCodeTable.Columns.Contains(FnSiteGuidOld)) return;

            CreateCustomerCodeSiteAssocIfMissing();

            // Created if absent so that the grouped query further down runs against an existing
            // table, even if it is empty.
            _Schema.CreateTableIfMissing("CustomerCodeBilledAssignmentAssoc");

            //Start with the Site Customer Code data
            var custColumn = custCodeTable.Columns[FnSiteGuidOld];
            var ccColumn = custCodeTable.Columns["GUID"];

            foreach (DataRow row in custCodeTable.Rows)
            {
                // Rows without a site are skipped; the GUID cast below expects that column to be
                // non-null, since a direct cast of DBNull throws.
                if (row.IsNull(custColumn)) continue;

                var cc = (Guid)row[ccColumn];
                var site = (Guid)row[custColumn];
                AddAssocIfMissing(cc, site);
            }

            //And then add in the sites coming from CC Assignment
            List<DTOSiteCustomerAssoc> assigmentAssocs = QuerySiteAssocFromBilledAssignment.DoLoad();
            // Pairs already inserted from the first loop are found by AddAssocIfMissing and not
            // added again.
            foreach (var row in assigmentAssocs) AddAssocIfMissing(row.CustomerCodeGUID, row.SiteGUID);
        }

        private void AddAssocIfMissing(Guid ccGuid, Guid siteGuid)
        {
            // The search matches both columns, so any existing row holding the same pair prevents
            // the insert.
            Group search = new Group();
            search.Items.Add(new Item("CustomerCodeGUID", "=", ccGuid, DbType.Guid));
            search.Items.Add(new Item(FnSiteGuidOld, "=", siteGuid, DbType.Guid));
            var dto = CommonQuery<DTOBasic>.List(search);
            if (dto.Count == 0)
            {
                DTOStateWrapper<DTOBasic> newAssoc = new DTOStateWrapper<DTOBasic>();
                newAssoc.StartNew();
                newAssoc.DTO.CustomerCodeGUID = ccGuid;
                newAssoc.DTO.SiteGUID = siteGuid;
                newAssoc.SaveAndAccept();
            }
        }

        private void CreateCustomerCodeSiteAssocIfMissing()
        {
            Unique.DTO.Table.CustomerCodeSiteAssoc.SchemaName nameObj = new Unique.DTO.Table.CustomerCodeSiteAssoc.SchemaName();
            using (var exists = new TableExists())
            {
                bool b = exists.Exists(nameObj.TableOrViewName());
                if (b) return;
            }

            // The new table gets three Guid columns: the row GUID, CustomerCodeGUID and SiteGUID.
            using (var createTable = new CreateTable())
            {
                System.Data.DataTable table = new System.Data.DataTable(nameObj.TableOrViewName());
                table.Columns.Add(nameObj.FnGUID(), typeof(System.Guid));
                table.Columns.Add(nameObj.FnCustomerCodeGUID(), typeof(System.Guid));
                table.Columns.Add(nameObj.FnSiteGUID(), typeof(System.Guid));

                createTable.Create(table);
            }
        }

        private bool CustomerCodeTableExists()
        {
            using (var dacEx = new TableExists())
            {
                var exists = dacEx.Exists("BillingCustomerCode");
                return exists;
            }
        }

        private DataTable SelectAllFromCustomerCode()
        {
            // Loads the whole table into memory; the command is disposed after the fill, while the
            // returned DataTable stays usable.
            IDAOManager manager = DAOFactory.CreateGeneralDAOManager();
            ICommandBuilder builder = manager.CreateCommandBuilder();
            builder.AddSelectAllFromTable("BillingCustomerCode");
            using (DbCommand cmd = builder.BuildDbCommand(true))
            {
                var data = manager.FillManager.FillDataTable(cmd, "BillingCustomerCode", false, false);
                return data;
            }
        }

        #region classes
        /// <summary>
        /// Maps rows of the assignment table; SiteGUID is read from the column named by
        /// FnSiteGuidOld.
        /// </summary>
        [TableOrView("CustomerCodeBilledAssignmentAssoc")]
        class DTOSiteCustomerAssoc : IDTOBase
        {
            [Column("CustomerCodeGUID")]
            public Guid CustomerCodeGUID { get; set; }

            [Column(FnSiteGuidOld)]
            public Guid SiteGUID { get; set; }
        }
        private class QuerySiteAssocFromBilledAssignment : BaseManagedQuery<DTOSiteCustomerAssoc>
        {
            protected override bool AutoInitCommand => true;

            /// <summary>
            /// Builds a SELECT of the site and customer code columns, grouped by both, so each
            /// distinct pair comes back once.
            /// </summary>
            protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
            {
                Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName nm
                    = new Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName();

                List<ISelectField> fields = new List<ISelectField>();
                fields.Add(SelectField.CreateMatching(nm.FnSiteGUID(), SQLAggregateFunction.NONE));
                fields.Add(SelectField.CreateMatching(nm.FnCustomerCodeGUID(), SQLAggregateFunction.NONE));

                sqlBuilder.AddSelectClauseWithFieldList(fields, false);
                sqlBuilder.AddFromClause(nm.TableOrViewName());
                sqlBuilder.AddGroupByClauseWithFieldList(fields);
            }

            public List<DTOSiteCustomerAssoc> LoadList()
            {
                return base.BaseLoadAll();
            }

            /// <summary>
            /// The query object is disposed as soon as the list has been loaded.
            /// </summary>
            public static List<DTOSiteCustomerAssoc> DoLoad()
            {
                using (var q = new QuerySiteAssocFromBilledAssignment())
                    return q.LoadList();
            }
        }
        #endregion
    }
}
