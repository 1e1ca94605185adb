namespace Unique.DTO.Table.StandardSetDevice
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "StandardSetDevice";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string tableColumn = "GUID";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string tableColumn = "SwitchGUID";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardSetTemplateGUID(bool includeTableName = false)
		{
			string tableColumn = "StandardSetTemplateGUID";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnSetTypeGUID(bool includeTableName = false)
		{
			string tableColumn = "SetTypeGUID";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnSetDeviceIdentifier(bool includeTableName = false)
		{
			string tableColumn = "Set_Device_Identifier";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string tableColumn = "SiteGUID";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string tableColumn = "OrganizationGUID";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardSetMiscellaneous1(bool includeTableName = false)
		{
			string tableColumn = "Standard_Set_Miscellaneous_1";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardSetMiscellaneous2(bool includeTableName = false)
		{
			string tableColumn = "Standard_Set_Miscellaneous_2";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardSetMiscellaneous3(bool includeTableName = false)
		{
			string tableColumn = "Standard_Set_Miscellaneous_3";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardSetMiscellaneous4(bool includeTableName = false)
		{
			string tableColumn = "Standard_Set_Miscellaneous_4";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardSetMiscellaneous5(bool includeTableName = false)
		{
			string tableColumn = "Standard_Set_Miscellaneous_5";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnVersionStamp(bool includeTableName = false)
		{
			string tableColumn = "VersionStamp";
			if (includeTableName)
			{
				tableColumn = "StandardSetDevice" + "." + tableColumn;
			}
			return tableColumn;
		}
	}
	// ---------------------------------------------------
	// Compare
	// ---------------------------------------------------
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID)
				return false;
			if(first.SwitchGUID != second.SwitchGUID)
				return false;
			if(first.StandardSetTemplateGUID != second.StandardSetTemplateGUID)
				return false;
			if(first.SetTypeGUID != second.SetTypeGUID)
				return false;
			if(first.SetDeviceIdentifier != second.SetDeviceIdentifier)
				return false;
			if(first.SiteGUID != second.SiteGUID)
				return false;
			if(first.OrganizationGUID != second.OrganizationGUID)
				return false;
			if(first.StandardSetMiscellaneous1 != second.StandardSetMiscellaneous1)
				return false;
			if(first.StandardSetMiscellaneous2 != second.StandardSetMiscellaneous2)
				return false;
			if(first.StandardSetMiscellaneous3 != second.StandardSetMiscellaneous3)
				return false;
			if(first.StandardSetMiscellaneous4 != second.StandardSetMiscellaneous4)
				return false;
			if(first.StandardSetMiscellaneous5 != second.StandardSetMiscellaneous5)
				return false;
			return true;		}
	}
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}

}
