/*
 * Avaya-specific request step that builds an SSH connection from the request's connection table
 * and wait times, routes its log events back to the request, connects, and then passes the live
 * connection to the subclass's DoAvayaRequest.
 */
using System;

namespace CyveVik.Avaya
{
	public abstract class AvayaRequest : RequestBase
	{
		protected AvayaRequest() : base()
		{
		}

		protected abstract void DoAvayaRequest(SshAvaya avayaConn);

		protected override string SwitchType => "Avaya";

		protected override void DoSwitchRequest(bool printCommLog)
		{
			var aConn = SshAvaya.LoadNewAvayaSshConnection(this.ConnectionDictionary, printCommLog, this.WaitTimeShort, this.WaitTimeRegular, this.WaitTimeLong);
			aConn.LogEvent += this.LogEvent;
			aConn.LogComm += this.LogComm;

			// Connect returns true or throws, so connection failures reach DoRequest's catch block
			// as exceptions.
			if (aConn.Connect())
			{
				this.DoAvayaRequest(aConn);
			}
			else
				throw new Exception("Could not connect.  Error should be handled earlier though.");
		}
	}
}
