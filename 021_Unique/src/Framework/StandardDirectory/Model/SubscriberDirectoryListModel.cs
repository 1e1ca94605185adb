/*
 * Holds a list of SubscriberDirectoryAssocModel entries that link subscribers to standard
 * directories, and gives ways to fill it, store it in a ModelState and search it. The list is
 * filled by directory, by subscriber or as a single new entry, and the ModelState overloads also
 * store the result under the "StandardDirectorySubscriberAssoc" key, where GetModel reads it back.
 * FindOrCreateByCaltetixUser reads the first user row from a ModelState's DataSet and reuses the
 * entry with the same user name, or appends a new one, so one user is never added twice.
 * HasChanges and GetAssocByModelState scan the same list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;

using Unique.Utilities;

using Unique.DTO.Table.CALTETIXUser;
using Unique.DTO.Table.CALTETIXUserAddressAssoc;
using Unique.CoreBase.DTO.Transfer;

namespace Unique.Framework.StandardDirectory.Model
{
    [Serializable]
    public class SubscriberDirectoryListModel
    {
        #region Methods

        public static SubscriberDirectoryListModel ListByDirectory(Guid standardDirectoryGuid, bool loadSubscriberDTO)
        {
            SubscriberDirectoryListModel model = new SubscriberDirectoryListModel();
            model.DataList = SubscriberDirectoryAssocModel.ListByDirectory(standardDirectoryGuid, loadSubscriberDTO);

            return model;
        }

        /// <summary>
        /// Always passes false for loadSubscriberDTO, then stores the model in the ModelState,
        /// replacing any model already stored under that key.
        /// </summary>
        public static SubscriberDirectoryListModel ListByDirectory(Guid standardDirectoryGuid, ModelState p_modelState)
        {
            SubscriberDirectoryListModel model = ListByDirectory(standardDirectoryGuid, false);
            UpdateModelState(p_modelState, model);

            return model;
        }

        public static SubscriberDirectoryListModel ListBySubscriber(Guid subscriberGuid)
        {
            SubscriberDirectoryListModel model = new SubscriberDirectoryListModel();
            model.DataList = SubscriberDirectoryAssocModel.ListBySubscriber(subscriberGuid);

            return model;
        }

        /// <summary>
        /// Same as ListBySubscriber above, but also stores the result in the ModelState under the
        /// shared key.
        /// </summary>
        public static SubscriberDirectoryListModel ListBySubscriber(Guid subscriberGuid, ModelState p_modelState)
        {
            SubscriberDirectoryListModel model = ListBySubscriber(subscriberGuid);
            UpdateModelState(p_modelState, model);

            return model;
        }

        /// <summary>
        /// By default nothing existing, so create a model that is ready to insert into the Standard Directory (new subscriber location).
        /// </summary>
        public static SubscriberDirectoryListModel LoadNewSubscriber(Guid subscriberGuid, Guid standardDirectoryGuid, ModelState modelSubscriber)
        {
            SubscriberDirectoryListModel model = new SubscriberDirectoryListModel();
            // The list starts empty here, so the model holds exactly one entry: the new
            // association built below.
            model.DataList = new List<SubscriberDirectoryAssocModel>();

            SubscriberDirectoryAssocModel assocModel = new SubscriberDirectoryAssocModel();
            // StartNew runs before the GUIDs are set, so its setup of the DTO does not overwrite
            // them.
            assocModel.StartNew(true);
            assocModel.DTO.SubscriberGUID = subscriberGuid;
            assocModel.DTO.StandardDirectoryGUID = standardDirectoryGuid;

            assocModel.UpdateSubscriberData(modelSubscriber);

            model.DataList.Add(assocModel);

            return model;
        }

        #endregion

        #region ModelState

        public static void UpdateModelState(ModelState p_modelState, SubscriberDirectoryListModel model)
        {
            p_modelState.HashTable["StandardDirectorySubscriberAssoc"] = model;
        }

        /// <summary>
        /// Throws InvalidCastException if something other than this type is stored under the key.
        /// </summary>
        public static SubscriberDirectoryListModel GetModel(ModelState p_modelState)
        {
            return (SubscriberDirectoryListModel)p_modelState.HashTable["StandardDirectorySubscriberAssoc"];
        }

        #endregion

        #region Collection

        public List<SubscriberDirectoryAssocModel> DataList { get; set; }

        #endregion

        #region Try Finds

        /// <summary>
        /// Compares case-insensitively and returns the first match in list order; DataList must be
        /// set, since foreach on a null list throws.
        /// </summary>
        public SubscriberDirectoryAssocModel TryFindByUserName(string userName)
        {
            foreach (SubscriberDirectoryAssocModel assoc in DataList)
                if (String.Equals(assoc.UserName, userName, StringComparison.OrdinalIgnoreCase))
                    return assoc;

            return null;
        }

        private SubscriberDirectoryAssocModel TryFindByCaltetixUser(Unique.DTO.Table.CALTETIXUser.DTOBasic caltetixDTO)
        {
            return this.TryFindByUserName(caltetixDTO.CALTETIXUserDomainName);
        }


        /// <summary>
        /// Returns null when the ModelState holds an exception or its "DataSet" gives no rows; with
        /// several rows, only the first is used.
        /// </summary>
        private Unique.DTO.Table.CALTETIXUser.DTOBasic TryGetCALTETIXUserDTO(ModelState p_caltetixUserModelState)
        {
            if (p_caltetixUserModelState.Exception != null)
                return null;

            DataSet result = (DataSet)p_caltetixUserModelState.HashTable["DataSet"];
            List<Unique.DTO.Table.CALTETIXUser.DTOBasic> dtoList = Unique.CoreBase.DTO.Transfer.From.DataSet<Unique.DTO.Table.CALTETIXUser.DTOBasic>(result);

            if (dtoList.Count == 0)
                return null;

            return dtoList.First();
        }

        #endregion

        #region Find Or Create

        /// <summary>
        /// If this user already exists, then use that subscriber association. This way I do not need to insert again.
        /// </summary>
        public SubscriberDirectoryAssocModel FindOrCreateByCaltetixUser(ModelState p_caltetixUserModelState, Guid standardDirGuid, Unique.DTO.Table.CALTETIXUserAddressAssoc.DTOBasic caltetixUserAddressDTO)
        {
            // The caption is set before any check, so the ModelState gets it even when null is
            // returned below.
            p_caltetixUserModelState.HashTable["Metadata_DataCaption"] = "3C User";
            Unique.DTO.Table.CALTETIXUser.DTOBasic caltetixDTO = TryGetCALTETIXUserDTO(p_caltetixUserModelState);
            if (caltetixDTO == null)
                return null;

            // A match is found by comparing the user's domain name with each entry's UserName.
            SubscriberDirectoryAssocModel assocModel = TryFindByCaltetixUser(caltetixDTO);
            if (assocModel == null)
            {
                // The new entry is appended to DataList, so a later call for the same user finds
                // and reuses it.
                assocModel = SubscriberDirectoryAssocModel.CreateFromCaltetixUser(caltetixDTO, standardDirGuid);
                DataList.Add(assocModel);
            }

            // The address DTO is set on both found and new entries, replacing any earlier value.
            assocModel.CALTETIXUserAddressDTO = caltetixUserAddressDTO;

            assocModel.AddModelStateToMaster(p_caltetixUserModelState);
            // The sync key is set only after the entry is attached, and takes the GUID of that
            // entry's subscriber DTO.
            p_caltetixUserModelState.HashTable["Metadata_DataFillSyncKey"] = assocModel.SubscriberDTO.GUID;

            return assocModel;
        }

        #endregion

        /// <summary>
        /// False for a null list; otherwise true as soon as one entry reports changes, e.g. with
        /// three entries where only the second has changes, the loop stops at the second.
        /// </summary>
        public bool HasChanges
        {
            get
            {
                if (DataList == null)
                    return false;

                foreach (SubscriberDirectoryAssocModel model in DataList)
                    if (model.HasAnyChanges)
                        return true;

                return false;
            }
        }

        /// <summary>
        /// Finds the association whose master or subscriber detail model state is the given one.
        /// </summary>
        public SubscriberDirectoryAssocModel GetAssocByModelState(ModelState p_modelState)
        {
            if (DataList == null)
                return null;

            foreach (SubscriberDirectoryAssocModel model in DataList)
            {
                // Both sides are cast to object, so this compares references and ignores any ==
                // overload; the first entry whose master or subscriber-detail state is this exact
                // instance is returned.
                if ((object)model.MasterModelState == (object)p_modelState)
                    return model;

                if ((object)model.SubscriberDetailModel == (object)p_modelState)
                    return model;
            }

            return null;
        }

    }
}
