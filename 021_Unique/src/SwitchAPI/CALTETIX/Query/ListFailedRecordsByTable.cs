/*
 * Returns the GUIDs of one table's record references whose data changes are in status 0 or 1 and
 * have at least one sync error row. The schema holder is created in BeforeInitCommand and read by
 * both builder hooks, so it must exist before they run; the where hook records the table-name
 * parameter position that Load fills before reading the set.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.DBCore.BaseQuery;
using Unique.DTO.Table;
using SystemRecordReference = Unique.DTO.Table.SystemRecordReference;
using SystemDataChange = Unique.DTO.Table.SystemDataChange;
using SystemDataChangeSyncError = Unique.DTO.Table.SystemDataChangeSyncError;

namespace Unique.SwitchAPI.CALTETIX.Query
{
	/// <summary>
	/// Lists the record GUIDs of a table whose data changes have sync errors
	/// </summary>
	public class ListFailedRecordsByTable : SelectGuidByCriteriaBase
	{
		private int m_posTableName;

		private RelatedSchema Sch { get; set; }

		protected override void BeforeInitCommand()
		{
			base.BeforeInitCommand();
			Sch = new RelatedSchema();
		}

		protected override void ConfigureBuilder_AddSelectAndFrom(ICommandBuilder sqlBuilder)
		{
			sqlBuilder.AddSelectClause();
			sqlBuilder.Append(Sch.SystemRecordReference.FnGUID(true));
			sqlBuilder.AddFromClause();
			// Inner joins keep only references with a data change, then only changes with an error
			// row; a change with three errors yields its reference three times, which the hash set
			// collapses.
			sqlBuilder.AddInnerJoin(Sch.SystemRecordReference.TableOrViewName(), Sch.SystemRecordReference.FnGUID(false), Sch.SystemDataChange.TableOrViewName(), Sch.SystemDataChange.FnSystemRecordReferenceGUID(false), true, null, false);
			sqlBuilder.AddInnerJoin(Sch.SystemDataChange.TableOrViewName(), Sch.SystemDataChange.FnGUID(false), Sch.SyncChangeErrorReference.TableOrViewName(), Sch.SyncChangeErrorReference.FnSystemDataChangeGUID(false), false, null, false);
		}

		protected override void ConfigureBuilder_AddWhere(ICommandBuilder sqlBuilder)
		{
			sqlBuilder.AddWhereClause();
			// string.Empty is only a placeholder; the returned position lets Load bind the real
			// schema key.
			m_posTableName = sqlBuilder.AddSQLExpression(Sch.SystemRecordReference.FnSchemaKey(true), "=", string.Empty, DbType.String).Value;
			sqlBuilder.AddAndClause();
			// The parentheses keep the OR inside the AND; without them, status-1 changes from
			// every table would match.
			sqlBuilder.Append("(");
			sqlBuilder.AddSQLExpression(Sch.SystemDataChange.FnChangeStatus(true), "=", (byte)0, DbType.Byte);
			sqlBuilder.AddOrClause();
			sqlBuilder.AddSQLExpression(Sch.SystemDataChange.FnChangeStatus(true), "=", (byte)1, DbType.Byte);
			sqlBuilder.Append(")");
		}

		public HashSet<Guid> Load(string tableName)
		{
			SetParameter(m_posTableName, tableName);
			return LoadAsHashSetBase();
		}

		/// <summary>
		/// Schema name helpers for the three joined tables.
		/// </summary>
		private class RelatedSchema
		{
			public readonly SystemRecordReference.SchemaName SystemRecordReference = new SystemRecordReference.SchemaName();
			public readonly SystemDataChange.SchemaName SystemDataChange = new SystemDataChange.SchemaName();
			public readonly SystemDataChangeSyncError.SchemaName SyncChangeErrorReference = new SystemDataChangeSyncError.SchemaName();
		}
	}  // class
} // namespace
