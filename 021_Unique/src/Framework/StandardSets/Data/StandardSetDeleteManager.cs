using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.Framework.StandardDirectory.Model;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using ButtonDef = Unique.DTO.Table.StandardButton.SchemaDef;
using FeatureDef = Unique.DTO.Table.StandardFeature.SchemaDef;
using ParameterDef = Unique.DTO.Table.StandardFeatureParameter.SchemaDef;
using SetDeviceTable = Unique.DTO.Table.StandardSetDevice;

namespace Unique.Framework.StandardDirectory.Data
{
    /// <summary>
    /// StandardSetDevice.DELETE of a change already marked Delete: removes the standard set with
    /// what hangs on it (the features of the set and its buttons with their parameter values, the
    /// buttons' station address links, the buttons, the set's Cisco, CALTETIX and set links) in
    /// one transaction; the assignments that name the set are set to no set.
    /// </summary>
    public class StandardSetDeleteManager : IDisposable
    {
        private const string SetColumn = "StandardSetDeviceGUID";

        /// <summary>The tables whose rows belong to one set, through the column beside each.</summary>
        private static readonly string[,] SetTables =
        {
            { DTO.Table.StandardSetCiscoPhoneAssoc.SchemaDef.TableOrViewName, SetColumn },
            { DTO.Table.StandardSetCALTETIXStationAssoc.SchemaDef.TableOrViewName, SetColumn },
            { DTO.Table.StandardSetToSetMainAssoc.SchemaDef.TableOrViewName, DTO.Table.StandardSetToSetMainAssoc.SchemaDef.FdStandardSetGUID },
        };

        private CairsSqlServerDB m_db;

        /// <summary>
        /// Deletes the set the model state names ("GUID", else the set row it holds) and returns
        /// its row. A set no record has is an error.
        /// </summary>
        public SetDeviceTable.DTOBasic Delete(ModelState modelState, UserPrivileges user)
        {
            Guid setGUID = GuidHelper.ObjectToGuid(modelState.HashTable["GUID"]);
            if (setGUID == Guid.Empty) setGUID = (StandardSetModel.GetSetDTO(modelState)?.GUID).GetValueOrDefault();
            SetDeviceTable.DTOBasic setDTO = (setGUID == Guid.Empty) ? null : CommonQuery<SetDeviceTable.DTOBasic>.TrySingle(setGUID);
            if (setDTO == null)
            {
                throw new UniqueException("The standard set to delete no longer exists.");
            }

            m_db = new CairsSqlServerDB();
            m_db.BeginTransaction();
            try
            {
                string setButtons = "SELECT " + ButtonDef.FdGUID + " FROM " + ButtonDef.TableOrViewName + " WHERE " + ButtonDef.FdStandardSetDeviceGUID + " = @0";
                string setFeatures = "SELECT " + FeatureDef.FdGUID + " FROM " + FeatureDef.TableOrViewName +
                                     " WHERE " + FeatureDef.FdStandardSetDeviceGUID + " = @0 OR " + FeatureDef.FdStandardButtonGUID + " IN (" + setButtons + ")";
                m_db.Execute("DELETE FROM " + ParameterDef.TableOrViewName + " WHERE " + ParameterDef.FdStandardFeatureGUID + " IN (" + setFeatures + ")", setGUID);
                m_db.Execute("DELETE FROM " + FeatureDef.TableOrViewName + " WHERE " + FeatureDef.FdGUID + " IN (" + setFeatures + ")", setGUID);
                m_db.Execute("DELETE FROM " + DTO.Table.StandardButtonCALTETIXStationAddressAssoc.SchemaDef.TableOrViewName +
                             " WHERE " + DTO.Table.StandardButtonCALTETIXStationAddressAssoc.SchemaDef.FdStandardButtonGUID + " IN (" + setButtons + ")", setGUID);
                m_db.Execute("DELETE FROM " + ButtonDef.TableOrViewName + " WHERE " + ButtonDef.FdStandardSetDeviceGUID + " = @0", setGUID);
                for (int i = 0; i < SetTables.GetLength(0); i++)
                {
                    m_db.Execute("DELETE FROM " + SetTables[i, 0] + " WHERE " + SetTables[i, 1] + " = @0", setGUID);
                }
                m_db.Execute("UPDATE " + DTO.Table.Assignment.SchemaDef.TableOrViewName + " SET " + DTO.Table.Assignment.SchemaDef.FdStandardSetGUID +
                             " = NULL WHERE " + DTO.Table.Assignment.SchemaDef.FdStandardSetGUID + " = @0", setGUID);
                m_db.Execute("DELETE FROM " + SetDeviceTable.SchemaDef.TableOrViewName + " WHERE " + SetDeviceTable.SchemaDef.FdGUID + " = @0", setGUID);
                m_db.CompleteTransaction();
            }
            catch
            {
                m_db.AbortTransaction();
                throw;
            }
            return setDTO;
        }

        public void Dispose()
        {
            m_db?.Dispose();
            m_db = null;
        }
    }
}
