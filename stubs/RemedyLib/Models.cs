// Stand-in for the outside Remedy interface library. Remedy.Lib.Models: the settings and result types of the Remedy interface library that the
// CAIRS order code names; that library is not in the first commit.
using System;

namespace Remedy.Lib.Models
{
	/// <summary>
	/// Settings of the Remedy interface: the CAIRS user it works as and the site it files under.
	/// </summary>
	public class RCISettings
	{
		public string CAIRSUserUserName { get; set; }
		public string SiteName { get; set; }
	}

	/// <summary>
	/// Outcome of one interface step; Error keeps the message.
	/// </summary>
	public class Result
	{
		public bool IsSuccess { get; private set; }
		public string Message { get; private set; }

		public static Result Success()
		{
			return new Result { IsSuccess = true, Message = string.Empty };
		}

		public static Result Error(string message)
		{
			return new Result { IsSuccess = false, Message = message };
		}
	}
}
