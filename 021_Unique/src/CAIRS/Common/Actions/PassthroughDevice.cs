/*
 * Names the actions for passthrough devices: the six basic keys plus settings, ping,
 * authentication, SSH session and command sub-actions. Every sub-action key is built on Select, so
 * each one starts with "PassthroughDevice.SELECT.". GetAllActions creates a new table and lets
 * AddBasic fill it from the basic key properties. Only when sub-actions are requested does
 * AddSubActions add each of the thirteen sub-action constants with the Facade, DAO and Model
 * execution targets.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Summary description for PassThroughDevice.
	/// </summary>
	public class PassthroughDevice : IActionClass, IActionBasic
	{
		public const string ClassName = "PassthroughDevice";

		public const string Insert			= ClassName + "."  + "INSERT";
		public const string InsertBegin		= Insert + "." + "BEGIN";
		public const string Update			= ClassName + "."  + "UPDATE";
		public const string Delete			= ClassName + "."  + "DELETE";
		public const string List			= ClassName + "."  + "LIST";
		public const string Select			= ClassName + "."  + "SELECT";

		#region Additional Constants
		
		/// <summary>
		/// Example: Select is "PassthroughDevice.SELECT", so this key is
		/// "PassthroughDevice.SELECT.RetrieveSettings". A new sub-action needs a constant here, a
		/// registration line in AddSubActions, and, if wanted, a matching Key field below.
		/// </summary>
		public const string RetrieveSettings = Select + ".RetrieveSettings";
		public const string SubmitSettings = Select + ".SubmitSettings";
		public const string ServerPingTest = Select + ".ServerPingTest";
		public const string ClientPingTest = Select + ".ClientPingTest";
		public const string CanAuthenticate = Select + ".CanAuthenticate";
		public const string SSHConnection_Connect = Select + ".SSHConnection_Connect";
		public const string SSHConnection_Disconnect = Select + ".SSHConnection_Disconnect";
		public const string SSHConnection_SendCommand = Select + ".SSHConnection_SendCommand";
		public const string SSHConnection_SendCancel = Select + ".SSHConnection_SendCancel";
		public const string SSHConnection_SendEscape = Select + ".SSHConnection_SendEscape";
		public const string SSHConnection_GetBuffer = Select + ".SSHConnection_GetBuffer";
		public const string AddCommand = Select + ".AddCommand";
		public const string DeleteCommand = Select + ".DeleteCommand";

		#endregion

		#region Additional Constants -> Key
		/// <summary>
		/// These are instance fields, not constants, so each is reached through an object. Each
		/// repeats the string of its like-named constant; for example, RetrieveSettingsKey equals
		/// RetrieveSettings. The strings are written out separately, so editing a constant leaves
		/// its Key field unchanged.
		/// </summary>
		public readonly string RetrieveSettingsKey =  Select + ".RetrieveSettings";
		public readonly string SubmitSettingsKey =  Select + ".SubmitSettings";
		public readonly string ServerPingTestKey =  Select + ".ServerPingTest";
		public readonly string ClientPingTestKey =  Select + ".ClientPingTest";
		public readonly string CanAuthenticateKey =  Select + ".CanAuthenticate";
		public readonly string SSHConnection_ConnectKey =  Select + ".SSHConnection_Connect";
		public readonly string SSHConnection_DisconnectKey =  Select + ".SSHConnection_Disconnect";
		public readonly string SSHConnection_SendCommandKey =  Select + ".SSHConnection_SendCommand";
		public readonly string SSHConnection_SendCancelKey =  Select + ".SSHConnection_SendCancel";
		public readonly string SSHConnection_SendEscapeKey =  Select + ".SSHConnection_SendEscape";
		public readonly string SSHConnection_GetBufferKey =  Select + ".SSHConnection_GetBuffer";
		public readonly string AddCommandKey =  Select + ".AddCommand";
		public readonly string DeleteCommandKey =  Select + ".DeleteCommand";
		#endregion

		#region IActionBasic Members

		/// <summary>
		/// All six basic keys return real constants here, so AddBasic sees a named key for every
		/// basic verb.
		/// </summary>
		public string DeleteKey
		{
			get { return Delete; }
		}

		public string InsertBeginKey
		{
			get { return InsertBegin; }
		}

		public string InsertKey
		{
			get { return Insert; }
		}

		public string ListKey
		{
			get { return List; }
		}

		public string SelectKey
		{
			get { return Select; }
		}

		public string UpdateKey
		{
			get { return Update; }
		}

		#endregion

		#region IActionClass Members

		public string ActionGroupName
		{
			get { return StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			// AddBasic receives both the instance and the flag, so the basic entries come from the
			// key properties above; the sub-action block runs after it.
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
			if (includeSubActions) AddSubActions(hstActions);
			return hstActions;
		}
		#endregion

		#region Additional Methods
		/// <summary>
		/// Registers by the const names, not the Key fields. Here SendEscape is added before
		/// SendCancel, unlike the declaration order, and a Hashtable keeps no insertion order in
		/// any case.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
			AddBasic.AddActionToHashTable(hstActions, RetrieveSettings, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, SubmitSettings, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ServerPingTest, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ClientPingTest, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, CanAuthenticate, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, SSHConnection_Connect, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, SSHConnection_Disconnect, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, SSHConnection_SendCommand, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, SSHConnection_SendEscape, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, SSHConnection_SendCancel, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, SSHConnection_GetBuffer, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, AddCommand, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, DeleteCommand, Execute.Facade, Execute.DAO, Execute.Model);

		}
		#endregion
	}
}
