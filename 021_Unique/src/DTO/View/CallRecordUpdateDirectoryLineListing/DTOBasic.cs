/*
 * Maps the CallRecordUpdateDirectoryLineListing view. SchemaDef and SchemaName give its four
 * column names, the latter optionally prefixed with the view name and a dot. DTOBasic binds one
 * row to properties through matching reflection and NPoco attributes, and Query ties CommonQuery
 * to this DTOBasic.
 */
using System;

using Unique.CoreBase.DTO;
using Lib = Unique.Lib;
using Utility = Unique.Utilities;

namespace Unique.DTO.View.CallRecordUpdateDirectoryLineListing
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CallRecordUpdateDirectoryLineListing";

		public const string FdNumber = "Number";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName() { return "CallRecordUpdateDirectoryLineListing"; }

		/// <summary>
		/// For example, FnNumber(true) returns "CallRecordUpdateDirectoryLineListing.Number" and
		/// FnNumber() returns "Number".
		/// </summary>
		public string FnNumber(bool includeTableName = false) 
		{ 
			string fieldName = "Number"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUpdateDirectoryLineListing" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnOrganizationGUID(bool includeTableName = false) 
		{ 
			string fieldName = "OrganizationGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUpdateDirectoryLineListing" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSiteGUID(bool includeTableName = false) 
		{ 
			string fieldName = "SiteGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUpdateDirectoryLineListing" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSubscriberGUID(bool includeTableName = false) 
		{ 
			string fieldName = "SubscriberGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUpdateDirectoryLineListing" + "." + fieldName;
			}
			return fieldName;
		}
		
	}

	[Utility.DTO.Reflection.TableOrView("CallRecordUpdateDirectoryLineListing")]
	[Lib.NPoco.TableName("CallRecordUpdateDirectoryLineListing")]
	[Lib.NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase
    {
		[Utility.DTO.Reflection.Column("Number")]
		[Lib.NPoco.Column("Number")] 
		public string Number { get; set; }
		[Utility.DTO.Reflection.Column("OrganizationGUID")]
		[Lib.NPoco.Column("OrganizationGUID")] 
		public Guid? OrganizationGUID { get; set; }
		/// <summary>
		/// SiteGUID is the only non-nullable property in this type, so a new DTOBasic starts with
		/// default(Guid) here while the other keys start as null.
		/// </summary>
		[Utility.DTO.Reflection.Column("SiteGUID")]
		[Lib.NPoco.Column("SiteGUID")] 
		public Guid SiteGUID { get; set; }
		[Utility.DTO.Reflection.Column("SubscriberGUID")]
		[Lib.NPoco.Column("SubscriberGUID")] 
		public Guid? SubscriberGUID { get; set; }
		/// <summary>
		/// This is a shallow copy via MemberwiseClone. The only members are strings and Guids, so
		/// the clone shares no mutable state with the source.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	/// <summary>
	/// Adds no members; it only fixes CommonQuery's row type to this view's DTOBasic.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	
	}
}
