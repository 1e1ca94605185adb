// Warning! This file is auto-generated from a code generator, local changes risk being overwritten
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkOrderLastActivity
{
 	/// <summary>

	/// Name: 'Work Order Last Activity'.

	/// Database Schema: [WorkOrderLastActivity]

	/// CREATE VIEW [dbo].[WorkOrderLastActivity] WITH SCHEMABINDING AS SELECT [dbo].[WorkOrderActivity].[OrderGUID] AS [orderGUID], [dbo].[WorkOrderActivity].[Creation_Date_Time] AS [Last_Activity_Date] FROM [dbo].[WorkOrderActivity]

	/// GUID: d7a08597-fafc-401d-a76d-8ae762fafc67

	/// Date of Creation: 10/20/2015 3:48:46 PM

	/// Based-On: ('')

	/// Template Type: DTO-Core

	/// Template Filename: DTO-Core.tt

	/// </summary>

	public class SchemaDef
	{

		/// <summary>
		/// const values are inlined into callers at compile time, so a changed name needs those
		/// callers rebuilt.
		/// </summary>
		public const string TableOrViewName = "WorkOrderLastActivity";

		/// <summary>
		/// The lowercase "o" matches the view alias [orderGUID] and the Column attribute on
		/// DTOBasic.orderGUID. The member names keep the same casing.
		/// </summary>
		public const string FdorderGUID = "orderGUID";

		public const string FdLastActivityDate = "Last_Activity_Date";

	} 

	public class SchemaName

	{

		public string TableOrViewName()

		{

			return @"WorkOrderLastActivity";

		}

		/// <summary>
		/// FnorderGUID(true) returns "WorkOrderLastActivity.orderGUID".
		/// </summary>
		public string FnorderGUID(bool includeTableName = false)

		{

			string str = @"orderGUID";

			if (includeTableName)

			{

				str = @"WorkOrderLastActivity.orderGUID";

			}

			return str;

		}

		/// <summary>
		/// Taken from WorkOrderActivity.Creation_Date_Time. The view has one row per activity and
		/// applies no MAX or grouping.
		/// </summary>
		public string FnLastActivityDate(bool includeTableName = false)

		{

			string str = @"Last_Activity_Date";

			if (includeTableName)

			{

				str = @"WorkOrderLastActivity.Last_Activity_Date";

			}

			return str;

		}

	}



	/// <summary>

	/// DTO class mapped to view [WorkOrderLastActivity]

	/// </summary>

    [Serializable]

	[TableOrViewAttribute("WorkOrderLastActivity")]

    [TableName("WorkOrderLastActivity")]

    [ExplicitColumns]

    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase

	{ 

        /// <summary>

        /// Schema Name: [orderGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("orderGUID")]

        [Unique.Lib.NPoco.Column("orderGUID")]

        public Guid orderGUID { get; set; }

        /// <summary>

        /// Schema Name: [Last_Activity_Date]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Last_Activity_Date")]

        [Unique.Lib.NPoco.Column("Last_Activity_Date")]

        public DateTime? LastActivityDate { get; set; }

        /// <summary>

        /// Make a copy of the DTO

        /// </summary>

        /// <returns>An alias to the copy object</returns>

        public DTOBasic Copy()

	    {

		    // Shallow copy. Both properties are value types, so nothing is shared with the source.
		    return (DTOBasic)this.MemberwiseClone();

	    }

	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>

	{

	}

}
