using System;
using System.Collections.Generic;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table;
using CALTETIXUser = Unique.DTO.Table.CALTETIXUser;
using SubscriberMain = Unique.DTO.Table.SubscriberMain;

namespace Unique.SwitchAPI.CALTETIX.Query
{
	/// <summary>
	/// Lists the CALTETIX users of a switch that have no matching subscriber
	/// </summary>
	public class ListCaltetixUsersMissingSubscriberCommand : BaseManagedQuery<CALTETIXUser.DTOBasic>
	{
		private int m_posSwitchGuid;

		protected override bool AutoInitCommand
		{
			get { return true; }
		}

		protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
		{
			QuerySchema schema = new QuerySchema();
			AddSelectClause(sqlBuilder);
			sqlBuilder.AddFromClause();
			// Left join from the CALTETIX user's domain name to the subscriber user name. Together with
			// the IS NULL test on the subscriber GUID, only users with no same-named subscriber
			// remain.
			sqlBuilder.AddLeftOuterJoin(schema.CALTETIXUser.TableOrViewName(), schema.CALTETIXUser.FnCALTETIXUserDomainName(false), schema.SubscriberMain.TableOrViewName(), schema.SubscriberMain.FnUserName(false), true, null, false);
			sqlBuilder.AddWhereClause();
			sqlBuilder.AddSQLNullExpression(schema.SubscriberMain.FnGUID(true), " IS ");
			sqlBuilder.AddAndClause();
			// The parameter position is kept so DoLoadList can bind the real switch GUID before
			// each run.
			m_posSwitchGuid = sqlBuilder.AddSQLExpression(schema.CALTETIXUser.FnSwitchGUID(true), "=", Guid.Empty, DbType.Guid).Value;
		}

		public List<CALTETIXUser.DTOBasic> DoLoadList(Guid switchGuid)
		{
			SetParameter(m_posSwitchGuid, switchGuid);
			return BaseLoadAll();
		}

		public static List<CALTETIXUser.DTOBasic> LoadList(Guid switchGuid)
		{
			using (ListCaltetixUsersMissingSubscriberCommand query = new ListCaltetixUsersMissingSubscriberCommand())
			{
				return query.DoLoadList(switchGuid);
			}
		}

		private class QuerySchema
		{
			public CALTETIXUser.SchemaName CALTETIXUser = new CALTETIXUser.SchemaName();
			public SubscriberMain.SchemaName SubscriberMain = new SubscriberMain.SchemaName();
		}
	}  // class
} // namespace
