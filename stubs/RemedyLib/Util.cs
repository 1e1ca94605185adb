// Stand-in for the outside Remedy interface library. Remedy.Lib.Util: the logging and string helpers of the Remedy interface library that the
// CAIRS order code names; that library is not in the first commit.
using System;
using System.Diagnostics;
using Remedy.Lib.Models;

namespace Remedy.Lib.Util
{
	/// <summary>
	/// Writes the interface's messages to the trace listeners, tagged with the interface's user.
	/// </summary>
	public static class Logger
	{
		public static void Info(string message, RCISettings settings)
		{
			Trace.TraceInformation(Format(message, settings));
		}

		public static void Error(string message, RCISettings settings)
		{
			Trace.TraceError(Format(message, settings));
		}

		public static void Error(string message, Exception exception, RCISettings settings)
		{
			Trace.TraceError(Format(message + Environment.NewLine + exception, settings));
		}

		private static string Format(string message, RCISettings settings)
		{
			return $"RCI ({settings?.CAIRSUserUserName}): {message}";
		}
	}

	public static class StringUtils
	{
		/// <summary>
		/// Cuts the text to at most maxLength characters; null stays null.
		/// </summary>
		public static string SetMaxLength(string value, int maxLength)
		{
			return value != null && value.Length > maxLength ? value.Substring(0, maxLength) : value;
		}
	}
}
