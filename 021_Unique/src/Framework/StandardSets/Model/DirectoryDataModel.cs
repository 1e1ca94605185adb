using System;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using DirectoryTable = Unique.DTO.Table.StandardDirectory;
using ListingTable = Unique.DTO.Table.NumberPlanListing;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// The standard directory (number) assigned to a button of a standard set. It travels between
    /// server and client as JSON under "StandardDirectoryData" (action
    /// StandardSetDevice.SELECT.LoadDirectoryForButton); the directory's edit models come back in
    /// the same model state, which the client keeps as RelatedModelState.
    /// </summary>
    [Serializable]
    public class DirectoryDataModel
    {
        public const string JsonKey = "StandardDirectoryData";

        public DirectoryTable.DTOBasic DTO { get; set; }

        /// <summary>
        /// The number plan listing the directory number comes from; null when it has none.
        /// </summary>
        public ListingTable.DTOBasic ListingDTO { get; set; }

        [JsonIgnore]
        public string DirectoryNumber
        {
            get { return DTO?.StandardDirectoryNumber ?? string.Empty; }
        }

        /// <summary>
        /// True while the directory of a button is being loaded; the DTO then holds a placeholder.
        /// </summary>
        public bool IsLoading { get; set; }

        /// <summary>
        /// The loaded model state with the directory's records (client side only).
        /// </summary>
        [JsonIgnore]
        [NonSerialized]
        private ModelState m_relatedModelState;
        [JsonIgnore]
        public ModelState RelatedModelState
        {
            get { return m_relatedModelState; }
            set { m_relatedModelState = value; }
        }

        /// <summary>
        /// The subscribers of the directory as its loaded model state carries them (client side);
        /// null when none were loaded.
        /// </summary>
        public SubscriberDirectoryListModel GetSubscriberDirectoryListModel()
        {
            if (m_relatedModelState == null) return null;
            return SubscriberDirectoryListModel.GetModel(m_relatedModelState);
        }

        public void SerializeJSON(ModelState modelState)
        {
            modelState.HashTable[JsonKey] = JsonConvert.SerializeObject(this);
        }

        /// <summary>
        /// The directory the model state carries; null when it carries none.
        /// </summary>
        public static DirectoryDataModel DeserializeJSON(ModelState modelState)
        {
            string json = StringManip.ObjectToString(modelState.HashTable[JsonKey]);
            if (string.IsNullOrEmpty(json)) return null;
            return JsonConvert.DeserializeObject<DirectoryDataModel>(json);
        }

        /// <summary>
        /// Server side: loads the directory named by "GUID" (with its listing) and puts it in the
        /// model state as JSON.
        /// </summary>
        public static void LoadByModelGuid(ModelState modelState)
        {
            Guid directoryGuid = GuidHelper.ObjectToGuid(modelState.HashTable["GUID"]);
            DirectoryDataModel model = new DirectoryDataModel();
            model.DTO = CommonQuery<DirectoryTable.DTOBasic>.TrySingle(directoryGuid);
            if (model.DTO == null)
            {
                throw new ApplicationException("The standard directory " + directoryGuid.ToString() + " was not found.");
            }
            if (model.DTO.NumberPlanListingGUID.HasValue)
            {
                model.ListingDTO = CommonQuery<ListingTable.DTOBasic>.TrySingle(model.DTO.NumberPlanListingGUID.Value);
            }
            model.SerializeJSON(modelState);
        }
    }
}
