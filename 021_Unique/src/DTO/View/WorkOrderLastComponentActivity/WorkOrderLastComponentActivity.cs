// Warning! This file is auto-generated from a code generator, local changes risk being overwritten
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkOrderLastComponentActivity
{
 	/// <summary>

	/// Name: 'Work Order Last Activity'.

	/// Database Schema: [WorkOrderLastComponentActivity]

	/// CREATE VIEW [dbo].[WorkOrderLastComponentActivity] WITH SCHEMABINDING AS SELECT [dbo].[WorkOrderComponent].[OrderGUID] AS [OrderGUID], [dbo].[WorkOrderComponent].[GUID] AS [RecordGUID], [dbo].[WorkOrderComponent].[Creation_Date_Time] AS [Last_Activity] FROM [dbo].[WorkOrderComponent]

	/// GUID: 2a2731aa-a28c-4edc-a759-944851ccf538

	/// Date of Creation: 8/1/2016 6:24:33 AM

	/// Description: This view is used to retrieve the last Activity Taken on a Work Order. 

	/// Based-On: ('')

	/// Template Type: DTO-Core

	/// Template Filename: DTO-Core.tt

	////// Description: Attributes

	/// </summary>

	public class SchemaDef
	{

		/// <summary>
		/// These are const, so their values are compiled into calling assemblies, and changing one
		/// needs those callers rebuilt. Keep each value equal to the view alias and the matching
		/// Column attribute.
		/// </summary>
		public const string TableOrViewName = "WorkOrderLastComponentActivityDate";

		public const string FdOrderGUID = "OrderGUID";

		public const string FdRecordGUID = "RecordGUID";

		public const string FdLastActivity = "Last_Activity";

	} 

	/// <summary>
	/// Same names as SchemaDef, but as instance methods that can also return the table-qualified
	/// form.
	/// </summary>
	public class SchemaName

	{

		public string TableOrViewName()

		{

			return @"WorkOrderLastComponentActivityDate";

		}

		public string FnOrderGUID(bool includeTableName = false)

		{

			string str = @"OrderGUID";

			if (includeTableName)

			{

				str = @"WorkOrderLastComponentActivityDate.OrderGUID";

			}

			return str;

		}

		/// <summary>
		/// RecordGUID is the WorkOrderComponent row's own GUID. The view has no GUID column, and
		/// DTOBasic here does not implement GUIDField.
		/// </summary>
		public string FnRecordGUID(bool includeTableName = false)

		{

			string str = @"RecordGUID";

			if (includeTableName)

			{

				str = @"WorkOrderLastComponentActivityDate.RecordGUID";

			}

			return str;

		}

		/// <summary>
		/// Last_Activity is the component's Creation_Date_Time. The view has one row per component
		/// and does not pick a latest one itself.
		/// </summary>
		public string FnLastActivity(bool includeTableName = false)

		{

			string str = @"Last_Activity";

			if (includeTableName)

			{

				str = @"WorkOrderLastComponentActivityDate.Last_Activity";

			}

			return str;

		}

	}



	/// <summary>

	/// DTO class mapped to view [WorkOrderLastComponentActivity]

	/// </summary>

    [Serializable]

	[TableOrViewAttribute("WorkOrderLastComponentActivityDate")]

    [TableName("WorkOrderLastComponentActivityDate")]

    [ExplicitColumns]

    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase

	{ 

        /// <summary>

        /// Schema Name: [OrderGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("OrderGUID")]

        [Unique.Lib.NPoco.Column("OrderGUID")]

        public Guid OrderGUID { get; set; }

        /// <summary>

        /// Schema Name: [RecordGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("RecordGUID")]

        [Unique.Lib.NPoco.Column("RecordGUID")]

        public Guid RecordGUID { get; set; }

        /// <summary>

        /// Schema Name: [Last_Activity]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Last_Activity")]

        [Unique.Lib.NPoco.Column("Last_Activity")]

        public DateTime? LastActivity { get; set; }

        /// <summary>

        /// Make a copy of the DTO

        /// </summary>

        /// <returns>An alias to the copy object</returns>

        public DTOBasic Copy()

	    {

		    // Shallow copy. All properties are value types, so the copy is independent of the
		    // source.
		    return (DTOBasic)this.MemberwiseClone();

	    }

	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>

	{

	}

}
