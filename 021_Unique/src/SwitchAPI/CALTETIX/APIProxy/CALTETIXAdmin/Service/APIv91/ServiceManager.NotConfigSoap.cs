/*
 * Performs the generic add, modify, remove, get and list calls of the Administration SOAP client
 * for one record type T. The switch's object type is picked by matching T's class name against
 * ConfigObjectType. Each request gets the admin session id set by SetAdminSession, but only if
 * that session started successfully. List and lookup methods return empty or null results for most
 * failures. Add, Update and Remove return the raw response for the caller to test with
 * IsSuccessful, IsCriticalFailure and FailureDetail.
 */
using System;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase;
using System.Collections.Generic;
using System.Linq;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91;

namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91
{
    /// <summary>
    /// This class handles making the CALTETIX API calls.  All calls to the service go through this layer.
    /// It is configured to use the 'Administration' API.
    /// </summary>
    /// <typeparam name="T"></typeparam>
    public class ServiceManager<T> : IServiceInterface<T>
    {

        #region  Private Members

        private Administration _service;
        /// <summary>
        /// Shared by reference with the factory that created this manager; it is set only through
        /// SetAdminSession.
        /// </summary>
        private startAdminSessionResponse m_adminSession;

        #endregion  Private Members

        #region Public Constructors

        public ServiceManager(Administration Service)
        {
            _service = Service;
        }


        #endregion Public Constructors

        #region Private Properties

        private Administration Service
        {
            get { return _service; }
        }

        /// <summary>
        /// Works this out again on every access by parsing T's class name. For example, T = Zone
        /// asks for ConfigObjectType.Zone. A type whose name is not an enum member makes Enum.Parse
        /// throw an ArgumentException on the first request built.
        /// </summary>
        private ConfigObjectType ConfigObjectType
        {
            get {
                string configObjectTypeName = typeof(T).Name;
                ConfigObjectType configObjectType = (ConfigObjectType)Enum.Parse(typeof(ConfigObjectType), configObjectTypeName);
                return configObjectType;
            }
        }

        #endregion Private Properties

        #region Public Properties

        public string ObjectTypeName
        {
            get { return this.ConfigObjectType.ToString(); }
        }

        #endregion Public Properties

        #region Public Methods

        /// <summary>
        /// Gets the ids of all objects of this type on the switch.
        /// </summary>
        /// <returns></returns>
        public List<string> GetIdList()
        {
            // The list is always returned non-null. A null response, a non-Success result or null
            // ids all give an empty list rather than an error.
            List<string> ret = null;

            ret = new List<string>();

            getConfigIdsRequest request = new getConfigIdsRequest();
            LinkAdminSession(request);
            request.configObjectType = this.ConfigObjectType;


            getConfigIdsResponse resp = this.Service.getConfigIds(request);

            if (resp != null && resp.result == ConfigResult.Success && resp.ids != null)
            {
                foreach (string id in resp.ids)
                    ret.Add(id);
            }

            return ret;
        }

/// <summary>
/// This service is used to create a list of CALTETIX API objects by
/// querying the switch to give a complete list (As opposed to querying
/// with a search criteria or parameters).  Get all of the data for each
/// object from the switch.
/// </summary>
/// <returns></returns>
        public List<T> FromAll()
        {
            List<T> ret = new List<T>();

            listConfigRequest request = new listConfigRequest();
            LinkAdminSession(request);
            request.configObjectType = this.ConfigObjectType;

            // Returns an empty list when the response is null or the result is not Success.
            listConfigResponse resp = this.Service.listConfig(request);

            if (resp != null && resp.result == ConfigResult.Success)
            {
                // Only one array is read: the first non-null one in this fixed order (addresses,
                // pickupGroups, profiles, stations, telephonyAreas, trunks, users, zones,
                // deviceDetails, softTrunks, DIDMaps, lans). For T = Zone with all arrays before
                // zones null, the zones array is used. Every element is cast to T, so an element
                // of another type throws InvalidCastException.
                if (resp.addresses != null)
                {
                    foreach (object objFromService in resp.addresses)
                        ret.Add((T)objFromService);
                }
                else
                {
                    if (resp.pickupGroups != null)
                    {
                        foreach (object objFromService in resp.pickupGroups)
                            ret.Add((T)objFromService);
                    }
                    else
                    {
                        if (resp.profiles != null)
                        {
                            foreach (object objFromService in resp.profiles)
                                ret.Add((T)objFromService);
                        }
                        else
                        {
                            if (resp.stations != null)
                            {
                                foreach (object objFromService in resp.stations)
                                    ret.Add((T)objFromService);
                            }
                            else
                            {
                                if (resp.telephonyAreas != null)
                                {
                                    foreach (object objFromService in resp.telephonyAreas)
                                        ret.Add((T)objFromService);
                                }
                                else
                                {
                                    if(resp.trunks != null)
                                    {
                                        foreach(object objFromService in resp.trunks)
                                            ret.Add((T)objFromService);
                                    }
                                    else
                                    {
                                        if (resp.users != null)
                                        {
                                            foreach (object objFromService in resp.users)
                                                ret.Add((T)objFromService);
                                        }
                                        else
                                        {
                                            if (resp.zones != null)
                                            {
                                                foreach (object objFromService in resp.zones)
                                                    ret.Add((T)objFromService);
                                            }
                                            else
                                            {
                                                if (resp.deviceDetails != null)
                                                {
                                                    foreach (object objFromService in resp.deviceDetails)
                                                        ret.Add((T)objFromService);
                                                }
                                                else
                                                {
                                                    if (resp.softTrunks != null)
                                                    {
                                                        foreach (object objFromService in resp.softTrunks)
                                                            ret.Add((T)objFromService);
                                                    }
                                                    else
                                                    {
                                                        if (resp.DIDMaps != null)
                                                        {
                                                            foreach (object objFromService in resp.DIDMaps)
                                                                ret.Add((T)objFromService);
                                                        }
                                                        else
                                                        {
                                                            if (resp.lans != null)
                                                            {
                                                                foreach (object objFromService in resp.lans)
                                                                    ret.Add((T)objFromService);
                                                            }
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            return ret;
        }

        /// <summary>
        /// Get data from the switch for a specific CALTETIX Object.  Requires the id of
        /// the object in the switch to query.
        /// </summary>
        /// <param name="id"></param>
        /// <returns></returns>
        public T FromID(string id)
        {
            object objFromService = null;

            getConfigRequest request = new getConfigRequest();
            LinkAdminSession(request);

            request.configObjectType = this.ConfigObjectType;
            request.objectId = id;

            getConfigResponse resp = this.Service.getConfig(request);

            // Success with no configObject or no Item leaves objFromService null. For a class type
            // T, the method then returns null.
            if (resp != null && resp.result == ConfigResult.Success)
            {
                if (resp.configObject != null && resp.configObject.Item != null)
                {
                    objFromService = resp.configObject.Item;
                }
            }
            else
            {
                // Only InvalidOperation becomes an exception. A null response or any other failure
                // result also falls through to return null for a class type T.
                if (resp != null && resp.result == ConfigResult.InvalidOperation)
                    throw new Exception("This operation is not supported for this type of object.");
            }

            // The cast throws InvalidCastException if the returned Item is not a T.
            return (T)objFromService;
        }

        /// <summary>
        /// Updates a single object on the switch with a new value.
        /// </summary>
        /// <param name="obj"></param>
        /// <returns></returns>
        public IAPIResponse Update(T obj)
        {
            // Unlike Remove, no configObjectType is set here; the request carries only the object
            // wrapped in ConfigObject.Item.
            modifyConfigRequest request = new modifyConfigRequest();
            LinkAdminSession(request);
            request.configObject = new ConfigObject();
            request.configObject.Item = obj;

            // The response is returned unchecked; a failure is seen only by passing it to
            // IsSuccessful or FailureDetail.
            return this.Service.modifyConfig(request);
        }

        /// <summary>
        /// Adds a single CALTETIX Object to the switch.
        /// </summary>
        /// <param name="obj"></param>
        /// <returns></returns>
        public IAPIResponse Add(T obj)
        {
            addConfigRequest request = new addConfigRequest();
            LinkAdminSession(request);
            request.configObject = new ConfigObject();
            request.configObject.Item = obj;

            return this.Service.addConfig(request);
        }
        
        /// <summary>
        /// Deletes a single CALTETIX Object from the switch.  Requires the id of the CALTETIX
        /// Object we are deleting.
        /// </summary>
        /// <param name="id"></param>
        /// <returns></returns>
        public IAPIResponse Remove(string id)
        {
            // Removal is keyed by the type derived from T plus the given id, so no object instance
            // is needed.
            removeConfigRequest request = new removeConfigRequest();
            LinkAdminSession(request);
            request.configObjectType = this.ConfigObjectType;
            request.objectId = id;

            return this.Service.removeConfig(request);
        }

        /// <summary>
        /// These three checks delegate to BaseServiceManager, so the Add, Update and Remove
        /// responses are judged the same way as in the shared base code.
        /// </summary>
        public bool IsSuccessful(IAPIResponse response)
        {
            return BaseServiceManager.IsSuccessful(response);
        }

        public bool IsCriticalFailure(IAPIResponse response)
        {
            return BaseServiceManager.IsCriticalFailure(response);
        }

        public string FailureDetail(IAPIResponse response)
        {
            return BaseServiceManager.FailureDetail(response);
        }

        /// <summary>
        /// Called by the factory's Create; it stores the caller's response object as-is, so the
        /// session id used is whatever that object holds.
        /// </summary>
        public void SetAdminSession(startAdminSessionResponse p_adminSession)
        {
            m_adminSession = p_adminSession;
        }

        private bool HasAdminSession()
        {
            if (m_adminSession == null) return false;
            if (m_adminSession.result != ConfigResult.Success) return false;

            return true;
        }

        /// <summary>
        /// With no session, or one whose start failed, the request is sent with adminSession left
        /// unset instead of failing here; every public call goes through this step before
        /// contacting the service.
        /// </summary>
        private void LinkAdminSession(IAdminSessionRequest request)
        {
            if (!HasAdminSession()) return;

            request.adminSession = m_adminSession.adminSession;

        }


        #endregion Public Methods

    }
}
