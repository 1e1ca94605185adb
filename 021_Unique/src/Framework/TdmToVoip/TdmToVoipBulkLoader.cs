/*
 * Runs a bulk TDM-to-VoIP conversion over TransferList. For each project item GUID and its
 * transferer, it sets the default password, turns fatal build-time errors into exceptions and runs
 * a converter chosen by ToSwitchType through its pre, main and post steps. It then writes the
 * resulting status to the project item row and logs the item with its elapsed time. UpdateLogger
 * must run before DoConversion or UpdateConversionTimeAndCount, since both use the _ConversionLog
 * it creates. m_ProjectItemGuid holds the current item so that error capture and the status update
 * refer to it.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Text;
using Unique.DTO.Table.Switch;
using Unique.Framework.TdmToVoip.Converters;
using Unique.Lib.Model.Display;
using Unique.Framework.TdmToVoip.Converters.Switch;
using Unique.Framework.Security.Model;
using static Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Helpers;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;


namespace Unique.Framework.TdmToVoip
{
	/// <summary>
	/// TdmToVoipBulkLoader. This class is where the Bulk conversions of the data in the system take place.
	/// </summary>
	public class TdmToVoipBulkLoader
    {
        #region Fields and Properties
        Security.Model.UserPrivileges _privs;
		/// <summary>
		/// Set at the start of each loop pass and read by UpdateProjectInDatabase and
		/// CaptureErrorSaveToErrorLog.
		/// </summary>
		private Guid m_ProjectItemGuid { get; set; }
		private ConversionLog _ConversionLog { get; set; }
		internal Guid ProjectGuid { get; set; }
		public string DefaultPasswordForAllNewSets { get; set; }

        public TdmToVoipBulkLoader(UserPrivileges p_coreUser)
        {
            _privs = p_coreUser;
        }

		public Dictionary<Guid, TdmToVoipBase> TransferList { get; internal set; }
		public SwitchType ToSwitchType { get; set; }
		#endregion

		#region Bulk Conversion Functions
		/// <summary>
		/// Per-item exceptions are caught inside DoSingleRecordConversionGetStatus, so every item
		/// gets a status write and a log entry even when its conversion fails.
		/// </summary>
		internal void DoConversion()
		{
			for (int i = 0; i < TransferList.Count(); i++)
			{
				//Lets track the durationof
				Stopwatch transferPerformance = new Stopwatch();
				transferPerformance.Start();

				//first get the project item Guids and the transfer objects, they will be need in this class
				KeyValuePair<Guid, TdmToVoipBase> kvNextTransferer = TransferList.ElementAt(i);
				m_ProjectItemGuid = kvNextTransferer.Key;
				TdmToVoipBase nextTranferer = kvNextTransferer.Value;
                // Applied before conversion, so the converter sees the password on this
                // transferer.
                nextTranferer.SetPasswordForNewVoipBuilds(DefaultPasswordForAllNewSets);

                // Do the actual conversion here 
                ConversionProcessingState convState = DoSingleRecordConversionGetStatus(nextTranferer);

                // Update the project with status always 
                UpdateProjectInDatabase(convState);

				transferPerformance.Stop();

				//log each item as it is converted 
				_ConversionLog.LogItem(nextTranferer, convState, transferPerformance);
			}
		}


		/// <summary>
		/// No entries gives Converted; warnings only give Converted_with_Warnings. A caught
		/// exception gives Converted_with_Warnings if its ProjectError is warning-only, and
		/// Error_Preventing_Conversion otherwise.
		/// </summary>
		private ConversionProcessingState DoSingleRecordConversionGetStatus(TdmToVoipBase transferer)
		{
			ConversionProcessingState convState;
            try
            {
                ThrowErrorsCaughtOnTransferObjBuild(transferer);
                ConvertThroughConverterObj(transferer);
                convState = GetConversionStateCheckForWarnings(transferer);
			}
			catch (Exception ex)
			{
				bool falsePositive = CaptureErrorSaveToErrorLog(ex, transferer);
                if (falsePositive)
                {
                    convState = ConversionProcessingState.Converted_with_Warnings;
                }
                else
                {
                    convState = ConversionProcessingState.Error_Preventing_Conversion;
                }
			}
            return convState;
		}

		private ConversionProcessingState GetConversionStateCheckForWarnings(TdmToVoipBase transferer)
		{
			// Warnings from the build stay in ErrorsAndWarnings, so any entry left here downgrades
			// the result to a warning status.
			if (transferer.ErrorsAndWarnings.Count() > 0)
				return ConversionProcessingState.Converted_with_Warnings;
			else
				return ConversionProcessingState.Converted;
		}

		/// <summary>
		/// Stamps the session GUID on each entry in order and throws the first non-warning one;
		/// later entries are then left unstamped.
		/// </summary>
		private void ThrowErrorsCaughtOnTransferObjBuild(TdmToVoipBase transferer)
		{
			for (int i = 0; i < transferer.ErrorsAndWarnings.Count(); i++)
			{
				ProjectError nextError = transferer.ErrorsAndWarnings[i];
				nextError.SessionGuid = _ConversionLog.GetSessionGuid;
				if (!nextError.WarningOnly)
				{
					throw nextError;
				}
			}
		}

		internal void UpdateLogger()
		{
			_ConversionLog = new ConversionLog(ProjectGuid);
		}

		/// <summary>
		/// Passes the caller's duration together with the number of items in TransferList.
		/// </summary>
		internal void UpdateConversionTimeAndCount(double duration)
		{
			_ConversionLog.UpdateSessionDurationAndCount(duration, TransferList.Count());
		}

		private void UpdateProjectInDatabase(ConversionProcessingState state)
		{
			// Looks up the current item's row by GUID; the status is stored as the enum's byte
			// value, and Selected is cleared.
			var projItem = TDMToVoipProjectItem.FirstOrDefault("WHERE GUID = @0"
				, m_ProjectItemGuid);
			projItem.Conversion_Status = (byte)state;
			projItem.Selected = false;
			projItem.Update();
		}

		/// <summary>
		/// Wraps any other exception in a ProjectError for the current session and transferer, logs
		/// it in the database and adds it to the transferer's list once. It returns WarningOnly,
		/// which the caller uses to decide whether the item still counts as converted.
		/// </summary>
		private bool CaptureErrorSaveToErrorLog(Exception ex, TdmToVoipBase transferer)
		{
			string errMsgToLog = string.Empty;
			ProjectError pe;
			if (ex is ProjectError)
			{
				pe = (ProjectError)ex;
			}
			else
			{
				pe = new ProjectError()
				{
					SessionGuid = _ConversionLog.GetSessionGuid
					, TransfererWithError = transferer
					, ErrorMsg = ex.Message
					, CallStack = ex.StackTrace
				};
			}
			// Always reset to the current item, even on a ProjectError that arrived with its own.
			pe.ProjectItemGuid = m_ProjectItemGuid;

			// log the error 
			pe.LogInDb();

			//add to the dual lists of Transferer and ErrorsAndWarnings
			if (!transferer.ErrorsAndWarnings.Contains(pe))
				transferer.ErrorsAndWarnings.Add(pe);

			// usually error logged are fatal, but some are warnings, in which case the conversion can go forward
			return pe.WarningOnly;
		}

		#endregion

		#region The Conversion Object Creation and Export of Base File
		/// <summary>
		/// The logger and transferer must be set before the three steps run, which happen in a
		/// fixed pre, convert, post order.
		/// </summary>
		private void ConvertThroughConverterObj(TdmToVoipBase transObj)
		{
			ConverterBase convObj = GetConverterObject();
			convObj.ConversionLogger = _ConversionLog;
			convObj.Transferer = transObj;
			convObj.PreConversionActions();
			convObj.Convert(); 
			convObj.PostConversionActions();
		}

		/// <summary>
		/// Factory object
		/// </summary>
		/// <returns></returns>
		private ConverterBase GetConverterObject()
		{
			// Unified Communications Manager gives a CiscoConverter and AS5300 gives an
			// As5300Converter. Any other type returns null, which makes ConvertThroughConverterObj
			// throw, and the item is recorded as an error.
			if (ToSwitchType == SwitchType.Unified_Communications_Manager)
			{
				return new CiscoConverter(_privs);
			}
			if (ToSwitchType == SwitchType.AS5300)
			{
				return new As5300Converter(_privs);
		    }

			return null;
		}
		#endregion
	}
}
