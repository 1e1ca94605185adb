using System;
using System.Collections.Generic;
using Unique.CoreBase.MetaData;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore.DB;
using Unique.CoreBase.Utilities;
using Unique.DTO.Components.OrgUnitComponent;
using Unique.DTO.Components.RelTypeComponent;
using Unique.DTO.PageDataComponent.ViewComponent.SearchViewComponent;
using Unique.DTO.Table.BulkImportCiscoPhone;
using Unique.Framework.BulkImport.Model;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using static Unique.Framework.BulkImport.RecordType.BulkUploadManager;
using DTOBasicCiscoPhone = Unique.DTO.Table.BulkImportCiscoPhone.DTOBasic;
using SchemaNameCiscoPhone = Unique.DTO.Table.BulkImportCiscoPhone.SchemaName;

namespace Unique.Framework.BulkImport.RecordType
{
	class BulkUploadSaveManagerCisco : BulkUploadSaveManagerBySwitch<DTOBasicCiscoPhone, SchemaNameCiscoPhone>
	{
		public BulkUploadSaveManagerCisco(UserPrivileges p_userPrivileges) : base(p_userPrivileges) { }

		protected override void UpdateCustomField(BulkImportAssociationViewModel assocItem, DTOBasicCiscoPhone phoneDTO, BulkRowData bulkRow)
		{
			if (assocItem.FieldName == Sch.FnCiscoDeviceName())
			{
				phoneDTO.CiscoDeviceName = bulkRow.CellValue; //always import exactly what they use. 
			}
			else if (assocItem.FieldName == Sch.FnMACAddress())
			{
				//we are going to clean this up.
				phoneDTO.MACAddress = CleanMacAddress(bulkRow.CellValue);
				// The name is derived only when no name is set yet, so a name cell handled earlier
				// is kept. For a cleaned address of "001122AABBCC" the name becomes
				// "SEP001122AABBCC".
				if (String.IsNullOrEmpty(phoneDTO.CiscoDeviceName))
				{
					phoneDTO.CiscoDeviceName = "SEP" + phoneDTO.MACAddress; //most common form is SEP with MAC address without ':'
				}
			}
		}

		protected override void BeforeSaveRow(DTOBasicCiscoPhone phoneDTO, BulkUploadData data, BulkRowData bulkRow)
		{
			// A row needs at least one of the two values. Otherwise it is marked Error, with the
			// note attached to the address column.
			if (String.IsNullOrEmpty(phoneDTO.MACAddress) && String.IsNullOrEmpty(phoneDTO.CiscoDeviceName))
			{
				bulkRow.AddToNote(Sch.FnMACAddress(), @"Either MAC Address or Cisco Device Name must be filled out before import.");
				phoneDTO.ImportStatus = (int) BulkImportStatusEnum.Error;
			}
		}

		///<summary>This one is going to be specific to Cisco phones. we are going to look for them using mac address instead of name.</summary>
		protected override DTOBasicCiscoPhone TryLoadMatchingImport(BulkUploadData data, DTOBasicCiscoPhone newRecord)
		{
			// Rows without an address never match an existing import, so a null here makes the row
			// save as a new record.
			if (String.IsNullOrEmpty(newRecord.MACAddress)) return null; //if we are not using mac, we aren't using this for loading. return null, which means it will create new.
			var a = ArgsBaseQueryInfo.NewWithLists();
			a.SearchGroup.Items.Add(new Unique.Utilities.Search.Item(SchBase.FnMACAddress(), "=", newRecord.MACAddress, System.Data.DbType.String)); //setting up the search parameters you need to find it.
			AddStandardPendingRecordSearch(data, a); //we want to find matching pending records that are fine. Add a condition for that.
			var roleList = CommonQuery<DTOBasicCiscoPhone>.List(a);
			// Only the first pending match is returned and any others are ignored.
			foreach (var oneRecord in roleList)
			{
				// pending record matching, grab it.
				//this is going to be for updating or not ultimately. 
				return oneRecord;
			}
			return null;
		}
	}
}
