/*
 * Describes the CallTypeTypeOfService view. SchemaDef holds its column names as constants, and
 * SchemaName returns them bare or prefixed with "CallTypeTypeOfService.". DTOBasic carries one
 * row, with its properties bound to the same names by the reflection and NPoco Column attributes.
 * Query binds CommonQuery to this DTOBasic.
 */
using System;

using Unique.CoreBase.DTO;
using Lib = Unique.Lib;
using Utility = Unique.Utilities;

namespace Unique.DTO.View.CallTypeTypeOfService
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CallTypeTypeOfService";

		public const string FdCallType = "Call_Type";
		public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
		public const string FdDescription = "Description";
		public const string FdMissionFunded = "Mission_Funded";
		/// <summary>
		/// Type_Of_Service_ID is a separate column from TypeOfServiceGUID. DTOBasic keeps the same
		/// split, typing the first as string and the second as Guid?.
		/// </summary>
		public const string FdTypeOfServiceID = "Type_Of_Service_ID";
		public const string FdTypeOfServiceName = "Type_Of_Service_Name";
	}

	public class SchemaName
	{
		public string TableOrViewName() { return "CallTypeTypeOfService"; }

		public string FnCallType(bool includeTableName = false) 
		{ 
			string fieldName = "Call_Type"; 
			if(includeTableName)
			{
				fieldName = "CallTypeTypeOfService" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTypeOfServiceGUID(bool includeTableName = false) 
		{ 
			string fieldName = "TypeOfServiceGUID"; 
			if(includeTableName)
			{
				fieldName = "CallTypeTypeOfService" + "." + fieldName;
			}
			return fieldName;
		}
		/// <summary>
		/// FnDescription(true) returns "CallTypeTypeOfService.Description". Description is a common
		/// column name, so use the qualified form when this view is combined with another in a
		/// query.
		/// </summary>
		public string FnDescription(bool includeTableName = false) 
		{ 
			string fieldName = "Description"; 
			if(includeTableName)
			{
				fieldName = "CallTypeTypeOfService" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnMissionFunded(bool includeTableName = false) 
		{ 
			string fieldName = "Mission_Funded"; 
			if(includeTableName)
			{
				fieldName = "CallTypeTypeOfService" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTypeOfServiceID(bool includeTableName = false) 
		{ 
			string fieldName = "Type_Of_Service_ID"; 
			if(includeTableName)
			{
				fieldName = "CallTypeTypeOfService" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTypeOfServiceName(bool includeTableName = false) 
		{ 
			string fieldName = "Type_Of_Service_Name"; 
			if(includeTableName)
			{
				fieldName = "CallTypeTypeOfService" + "." + fieldName;
			}
			return fieldName;
		}
		
	}

	[Utility.DTO.Reflection.TableOrView("CallTypeTypeOfService")]
	[Lib.NPoco.TableName("CallTypeTypeOfService")]
	[Lib.NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase
    {
		[Utility.DTO.Reflection.Column("Call_Type")]
		[Lib.NPoco.Column("Call_Type")] 
		public string CallType { get; set; }
		[Utility.DTO.Reflection.Column("TypeOfServiceGUID")]
		[Lib.NPoco.Column("TypeOfServiceGUID")] 
		public Guid? TypeOfServiceGUID { get; set; }
		[Utility.DTO.Reflection.Column("Description")]
		[Lib.NPoco.Column("Description")] 
		public string Description { get; set; }
		/// <summary>
		/// Mission_Funded is read as bool?, so the property has three states: true, false, or null
		/// when the column holds no value.
		/// </summary>
		[Utility.DTO.Reflection.Column("Mission_Funded")]
		[Lib.NPoco.Column("Mission_Funded")] 
		public bool? MissionFunded { get; set; }
		[Utility.DTO.Reflection.Column("Type_Of_Service_ID")]
		[Lib.NPoco.Column("Type_Of_Service_ID")] 
		public string TypeOfServiceID { get; set; }
		[Utility.DTO.Reflection.Column("Type_Of_Service_Name")]
		[Lib.NPoco.Column("Type_Of_Service_Name")] 
		public string TypeOfServiceName { get; set; }
		/// <summary>
		/// Returns a shallow copy. Every member is a string, Guid? or bool?, so the clone can be
		/// edited without affecting the source.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	
	}
}
