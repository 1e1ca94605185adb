/*
 * Envelope for one API action: the action key, a JSON payload, the user certificate and any
 * returned exception, stamped with a fixed version string.
 */
using System;

namespace Unique.CAIRS.API.ModelBase
{
    public class ActionModel
    {
        /// <summary>
        /// Chains to the parameterless constructor, so Version is set before the key.
        /// </summary>
        public ActionModel(string p_actionKey): this()
        {
            this.ActionKey = p_actionKey;
        }

        public ActionModel() 
        {
            this.Version = "4.0.14.22409";
        }

        public string Version { get; set; }

        public string ActionKey { get; set; }

        public string JsonData { get; set; }

        public byte[] UserCertificate { get; set; }

        public ExceptionModel APIException { get; set; }
    }
}
