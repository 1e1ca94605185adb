using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.CoreBase.DTO.Transfer;
using Unique.Utilities;
using SetDeviceTable = Unique.DTO.Table.StandardSetDevice;
using SwitchTable = Unique.DTO.Table.Switch;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// A standard set as the client sends it to be saved or to make a template from: the set's row
    /// (as its edit table), its switch, its buttons, the device detail models with the device
    /// features (JSON "StandardFeature") and, when changed, its sync schedule. It travels in the
    /// model state under "StandardSetModel".
    /// </summary>
    [Serializable]
    public partial class StandardSetModel
    {
        public const string ModelKey = "StandardSetModel";

        /// <summary>
        /// The set's edit table (one row).
        /// </summary>
        public DataTable SetTable { get; private set; }
        public SetDeviceTable.DTOBasic DTO { get; private set; }
        public SwitchTable.DTOBasic SwitchDTO { get; set; }
        public List<ButtonDataModel> ButtonList { get; set; }
        public ModelState DeviceDetailModel { get; set; }
        public SyncScheduleModel Schedule { get; set; }

        /// <summary>
        /// A set whose row was added and is not saved yet.
        /// </summary>
        public bool IsNew { get; private set; }

        /// <summary>
        /// Takes the set's row from its edit table. With copyTable the model keeps its own copy, so
        /// later edits on the form do not change what is sent.
        /// </summary>
        public void Initialize(DataTable setTable, bool copyTable)
        {
            if (setTable == null || setTable.Rows.Count < 1)
            {
                throw new ApplicationException("There is no primary set record to send.");
            }
            SetTable = copyTable ? setTable.Copy() : setTable;
            IsNew = (setTable.Rows[0].RowState == DataRowState.Added);
            DTO = From.DataTable<SetDeviceTable.DTOBasic>(setTable).First();
        }

        /// <summary>
        /// Whether any button that stays has a directory number.
        /// </summary>
        public bool HasDirectory()
        {
            if (ButtonList == null) return false;
            foreach (ButtonDataModel button in ButtonList)
            {
                if (button == null) continue;
                if (button.Directory?.DTO != null && button.Directory.DTO.GUID != Guid.Empty) return true;
                if ((button.DTO?.StandardDirectoryGUID ?? Guid.Empty) != Guid.Empty) return true;
            }
            return false;
        }

        /// <summary>
        /// The model held by the model state; null when it holds none.
        /// </summary>
        public static StandardSetModel GetModel(ModelState modelState)
        {
            return modelState?.HashTable[ModelKey] as StandardSetModel;
        }

        /// <summary>
        /// The set a request is about: the set row the client sent ("StandardSetDevice" or
        /// "DTOSingle"), else the row of the set model, else the first row of the set's data set.
        /// Null when the model state holds none of them.
        /// </summary>
        public static SetDeviceTable.DTOBasic GetSetDTO(ModelState modelState)
        {
            if (modelState == null) return null;
            SetDeviceTable.DTOBasic setDTO = modelState.HashTable["StandardSetDevice"] as SetDeviceTable.DTOBasic;
            if (setDTO != null) return setDTO;
            setDTO = modelState.HashTable["DTOSingle"] as SetDeviceTable.DTOBasic;
            if (setDTO != null) return setDTO;
            StandardSetModel model = GetModel(modelState);
            if (model?.DTO != null) return model.DTO;
            DataSet dataSet = modelState.HashTable["DataSet"] as DataSet;
            if (dataSet != null && dataSet.Tables.Count > 0 && dataSet.Tables[0].Rows.Count > 0)
            {
                return From.DataTable<SetDeviceTable.DTOBasic>(dataSet.Tables[0]).FirstOrDefault();
            }
            return null;
        }
    }
}
