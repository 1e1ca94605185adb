// Warning! This file is auto-generated from a code generator, local changes risk being overwritten
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkOrderDescriptionView
{
 	/// <summary>

	/// Name: 'View for Work Order description'.

	/// Database Schema: [WorkOrderDescriptionView]

	/// CREATE VIEW [dbo].[WorkOrderDescriptionView]  WITH SCHEMABINDING
	///
	/// AS
	///
	/// SELECT   
	/// 	WorkOrderHeader.GUID AS GUID,
	/// 	WorkOrderHeader.SiteGUID AS SiteGUID,
	/// 	WorkOrderHeader.Order_Number AS Order_Number,
	/// 	Org.Name AS Site_Name,
	/// 	loc.Description AS Building_Name,
	/// 	WorkOrderHeader.Description AS Description,
	/// 	Status.Status_Description AS Status,
	/// 	WorkOrderTask.Required_Start_Date_Time AS Current_Time_Frame
	/// FROM             
	/// 	dbo.WorkOrderHeader AS WorkOrderHeader 
	/// 	INNER JOIN dbo.WorkOrderTask AS WorkOrderTask ON WorkOrderTask.OrderGUID = WorkOrderHeader.GUID 
	/// 	inner JOIN dbo.Organization AS Org ON Org.GUID = WorkOrderHeader.SiteGUID
	/// 	INNER JOIN dbo.Location AS loc ON  loc.GUID = Org.Building_GUID
	/// 	INNER JOIN dbo.Status AS Status ON  Status.GUID = WorkOrderTask.TaskStatusGUID
	/// WHERE     
	/// 	(StepOrd = 1) AND
	/// 	(WorkOrderHeader.DeletedFlag = 0)
	/// 	GROUP BY WorkOrderHeader.GUID, Org.name, loc.description, WorkOrderHeader.Description, Status.Status_Description, WorkOrderTask.Required_Start_Date_Time,WorkOrderHeader.SiteGUID,WorkOrderHeader.Order_Number

	/// GUID: 7900691c-786d-4e57-9e80-bc0cbceeea8f

	/// Date of Creation: 9/25/2017 3:34:15 AM

	/// Based-On: ('')

	/// Template Type: DTO-Core

	/// Template Filename: DTO-Core.tt

	/// </summary>

	public class SchemaDef
	{

		/// <summary>
		/// This namespace holds only SchemaDef. Every value must match an alias in the view.
		/// </summary>
		public const string TableOrViewName = "WorkOrderDescriptionView";

		/// <summary>
		/// The view uses inner joins and keeps only StepOrd = 1 tasks of undeleted orders, so an
		/// order with no matching task, site, building or status row is absent. GROUP BY over every
		/// selected column merges identical rows. Two step-1 tasks with different statuses or start
		/// times still give two rows for one GUID.
		/// </summary>
		public const string FdGUID = "GUID";

		public const string FdSiteGUID = "SiteGUID";

		public const string FdOrderNumber = "Order_Number";

		public const string FdSiteName = "Site_Name";

		/// <summary>
		/// The description of the Location reached through the site organization's Building_GUID.
		/// </summary>
		public const string FdBuildingName = "Building_Name";

		public const string FdDescription = "Description";

		/// <summary>
		/// The Status_Description of the order's step-1 task.
		/// </summary>
		public const string FdStatus = "Status";

		/// <summary>
		/// The Required_Start_Date_Time of that same step-1 task.
		/// </summary>
		public const string FdCurrentTimeFrame = "Current_Time_Frame";

	} 

}
