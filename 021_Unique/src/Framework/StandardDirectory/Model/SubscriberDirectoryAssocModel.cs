using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;

using AssocTable = Unique.DTO.Table.StandardDirectorySubscriberAssoc;
using SubscriberTable = Unique.DTO.Table.SubscriberMain;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// One subscriber of a standard directory (a StandardDirectorySubscriberAssoc row) with the
    /// subscriber's record and the model states the editors show for it: the association's master
    /// model state, under which the subscriber's detail (Subscribers.SELECT) and any related states
    /// (the 3C user of the subscriber) are added.
    /// </summary>
    [Serializable]
    public class SubscriberDirectoryAssocModel
    {
        /// <summary>The action key of the association's master model state.</summary>
        public const string MasterActionKey = "StandardDirectorySubscriberAssoc.SELECT";

        #region Properties

        /// <summary>The association row.</summary>
        public AssocTable.DTOBasic DTO { get; set; }

        /// <summary>The subscriber's record (null until it is loaded).</summary>
        public SubscriberTable.DTOBasic SubscriberDTO { get; set; }

        /// <summary>The 3C user address the subscriber's user is given on the switch.</summary>
        public Unique.DTO.Table.CALTETIXUserAddressAssoc.DTOBasic CALTETIXUserAddressDTO { get; set; }

        /// <summary>The association is not stored yet.</summary>
        public bool IsNew { get; set; }

        /// <summary>The stored association is to be deleted when saved.</summary>
        public bool IsDeleted { get; set; }

        /// <summary>The association's master model state (see GetMasterModelState).</summary>
        public ModelState MasterModelState { get; set; }

        /// <summary>The subscriber's detail (Subscribers.SELECT) once it is loaded.</summary>
        public ModelState SubscriberDetailModel { get; set; }

        /// <summary>The subscriber's user name ("" while the subscriber is not loaded).</summary>
        public string UserName
        {
            get { return SubscriberDTO == null ? string.Empty : (SubscriberDTO.UserName ?? string.Empty); }
        }

        /// <summary>The association is new or marked for deletion.</summary>
        public bool HasAnyChanges
        {
            get { return IsNew || IsDeleted; }
        }

        #endregion

        #region Lists

        /// <summary>
        /// The subscribers of a standard directory; loadSubscriberDTO also reads each subscriber's
        /// record.
        /// </summary>
        public static List<SubscriberDirectoryAssocModel> ListByDirectory(Guid standardDirectoryGuid, bool loadSubscriberDTO)
        {
            List<AssocTable.DTOBasic> rows = CommonQuery<AssocTable.DTOBasic>.List(standardDirectoryGuid, AssocTable.SchemaDef.FdStandardDirectoryGUID);
            return rows.Select(r => FromRow(r, loadSubscriberDTO)).ToList();
        }

        /// <summary>The standard directories a subscriber belongs to, with the subscriber's record.</summary>
        public static List<SubscriberDirectoryAssocModel> ListBySubscriber(Guid subscriberGuid)
        {
            List<AssocTable.DTOBasic> rows = CommonQuery<AssocTable.DTOBasic>.List(subscriberGuid, AssocTable.SchemaDef.FdSubscriberGUID);
            return rows.Select(r => FromRow(r, true)).ToList();
        }

        private static SubscriberDirectoryAssocModel FromRow(AssocTable.DTOBasic row, bool loadSubscriberDTO)
        {
            SubscriberDirectoryAssocModel model = new SubscriberDirectoryAssocModel();
            model.DTO = row;
            if (loadSubscriberDTO)
                model.SubscriberDTO = CommonQuery<SubscriberTable.DTOBasic>.TrySingle(row.SubscriberGUID);
            return model;
        }

        #endregion

        #region New

        /// <summary>
        /// Starts a new association (a new row key); createMasterModelState also starts its master
        /// model state.
        /// </summary>
        public void StartNew(bool createMasterModelState)
        {
            DTO = new AssocTable.DTOBasic();
            DTO.GUID = Guid.NewGuid();
            IsNew = true;
            IsDeleted = false;
            if (createMasterModelState) GetMasterModelState();
        }

        /// <summary>
        /// A new association of a standard directory for the subscriber a 3C user stands for: the
        /// subscriber is new too, named and with the user name of the 3C user.
        /// </summary>
        public static SubscriberDirectoryAssocModel CreateFromCaltetixUser(Unique.DTO.Table.CALTETIXUser.DTOBasic caltetixDTO, Guid standardDirGuid)
        {
            SubscriberDirectoryAssocModel model = new SubscriberDirectoryAssocModel();
            model.StartNew(true);

            SubscriberTable.DTOBasic subscriber = new SubscriberTable.DTOBasic();
            subscriber.GUID = Guid.NewGuid();
            subscriber.UserName = caltetixDTO.CALTETIXUserDomainName;
            subscriber.FirstName = caltetixDTO.CALTETIXUserFirstName;
            subscriber.LastName = caltetixDTO.CALTETIXUserLastName;
            model.SubscriberDTO = subscriber;

            model.DTO.SubscriberGUID = subscriber.GUID;
            model.DTO.StandardDirectoryGUID = standardDirGuid;
            return model;
        }

        #endregion

        #region Model states

        /// <summary>
        /// The association's master model state, created on first use (keyed and captioned by the
        /// subscriber).
        /// </summary>
        public ModelState GetMasterModelState()
        {
            if (MasterModelState == null)
            {
                MasterModelState = new ModelState(MasterActionKey);
                MasterModelState.HashTable["Metadata_DataCaption"] = "Subscriber";
                if (DTO != null) MasterModelState.HashTable["GUID"] = DTO.GUID;
            }
            return MasterModelState;
        }

        /// <summary>Adds a related model state under the association's master model state.</summary>
        public void AddModelStateToMaster(ModelState p_modelState)
        {
            GetMasterModelState().ModelList().Add(p_modelState);
        }

        /// <summary>
        /// Takes the subscriber's loaded detail (Subscribers.SELECT): its record becomes
        /// SubscriberDTO and the model state is shown first under the master.
        /// </summary>
        public void UpdateSubscriberData(ModelState modelSubscriber)
        {
            if (modelSubscriber == null) return;
            SubscriberDetailModel = modelSubscriber;

            if (modelSubscriber.Exception == null)
            {
                DataSet ds = modelSubscriber.HashTable["DataSet"] as DataSet;
                if (ds != null && ds.Tables.Count > 0)
                {
                    List<SubscriberTable.DTOBasic> rows = Unique.CoreBase.DTO.Transfer.From.DataSet<SubscriberTable.DTOBasic>(ds);
                    if (rows.Count > 0) SubscriberDTO = rows[0];
                }
            }

            List<object> children = GetMasterModelState().ModelList();
            if (!children.Contains(modelSubscriber)) children.Insert(0, modelSubscriber);
        }

        #endregion
    }
}
