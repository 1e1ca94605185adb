/*
 * Wraps one Administration SOAP client and manages the admin session that every service manager it
 * creates will reuse. OnStart opens the session and keeps the raw response. Create then hands that
 * same response to each new ServiceManager, so OnStart must run before Create for managers to
 * carry a session. OnDispose ends the session. ListUserAgent calls the client directly and turns
 * failures into exceptions.
 */
using System;
using System.Web.Services.Protocols;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91;

namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91
{
    /// <summary>
    /// This class is used to construct the Admin API service interfaces through Create.
    /// </summary>
    public class ServiceInterfaceFactory : IFactoryServiceInterface
    {
        #region Private Members

        /// <summary>
        /// Holds the whole start response, not just the session id, so a failed start is kept too;
        /// HasAdminSession is what tells a usable session apart.
        /// </summary>
        private startAdminSessionResponse m_adminSession;

        #endregion Private Members

        #region Constructors

        public ServiceInterfaceFactory(Administration p_service)
        {
            Service = p_service;
        }

        #endregion Constructors

        #region Public Methods

        /// <summary>
        /// Sets up the AdminSession.
        /// </summary>
        public void OnStart()
        {
            StartAdminSession();
        }

        #endregion Public Methods

        #region Private Methods

        private void StartAdminSession()
        {
            startAdminSessionRequest request = new startAdminSessionRequest();

            // The request is sent with these fixed literal values on every start.
            request.apiVersion = "3.55";
            request.application = "SoapUI";

            startAdminSessionResponse resp = this.Service.startAdminSession(request);
            // Stored even when result is not Success; later code checks the result before using
            // it.
            m_adminSession = resp;
        }

        private void EndAdminSession()
        {
            // Skips the end call when no session was started or the start failed.
            if (!HasAdminSession()) return;

            endAdminSessionRequest request = new endAdminSessionRequest();
            request.adminSession = m_adminSession.adminSession;

            endAdminSessionResponse resp = this.Service.endAdminSession(request);
            // Only the factory's reference is cleared; managers already made by Create keep their
            // own copy of the ended response.
            m_adminSession = null;
        }

        private bool HasAdminSession()
        {
            if (m_adminSession == null) return false;
            if (m_adminSession.result != ConfigResult.Success) return false;

            return true;
        }

        #endregion Private Methods

        #region Private Properties       

        private Administration Service { get; set; }

        #endregion

        #region IFactoryServiceInterface Implementation
        /// <summary>
        /// Passes the current session response, which may be null if OnStart has not run yet, to
        /// the new manager.
        /// </summary>
        public IServiceInterface<T> Create<T>()
        {
            ServiceManager<T> ret = new ServiceManager<T>(Service);
            ret.SetAdminSession(m_adminSession);

            return ret;
        }

        public SoapHttpClientProtocol GetWebService()
        {
            return this.Service;
        }


        public UserAgent[] ListUserAgent(UserAgentTypes whichType)
        {
            getUserAgentsRequest request = new getUserAgentsRequest();

            request.userAgentType = whichType;


            getUserAgentsResponse response = Service.getUserAgents(request);

            // A null response and a non-Success result both throw, so callers never get an empty
            // array back for a failure.
            if (response == null)
            {
                throw new Exception("The switch did not return a response for getUserAgents() request.");
            }

            if (response.result == ConfigResult.Success)
            {
                return response.userAgents;
            }
            else
            {
                throw new Exception("The switch returned a failure result for getUserAgents() request.  Result Code = "
                    + response.result.ToString()
                    + "Error Details = "
                    + response?.errorInfo?.ToString());
            }

        }

        public void OnDispose()
        {
            EndAdminSession();
        }
        #endregion

    }
}
