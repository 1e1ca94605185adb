/*
 * Provides two helpers. ExportFileNameHelper builds an export file name by appending parts to one
 * stored string. SPPrivileges copies the supervising-manager, TCO and user GUIDs and the limit
 * flags out of a UserPrivileges object and keeps a reference to that object. Each Append method
 * both changes the stored name and returns it, so calls accumulate in the order they are made.
 */
using System;
using CsConstant = Unique.Lib.Model.Constant;
using Unique.Lib.Model.APISerialization;
using Unique.Framework.Security.Model;

namespace Unique.Lib.Model.SP
{
	public class ExportFileNameHelper
	{
		private string _initialFileName;
		public ExportFileNameHelper(string initialFileName = "")
		{
			FileNameSeparator = "_";
			_initialFileName = initialFileName;
		}

		/// <summary>
		/// Appends a filename for the excel/csv file
		/// </summary>
		public string AppendFull(string data, string extention)
		{
			if (string.IsNullOrEmpty(data))
				return _initialFileName;

			// data is only tested for emptiness and is never added to the name. With non-empty
			// data, the result is the stored name plus a timestamp and the extension.
			AppendDateTime();
			AppendExtention(extention);
			return _initialFileName;
		}

		/// <summary>
		/// Appends a filename for the excel/csv file
		/// </summary>
		public string AppendFullExcel(string data)
		{
			return AppendFull(data, ".xlsx");
		}

		public string FileNameSeparator { get; set; }

		/// <summary>
		/// Appends a filename for the excel/csv file
		/// </summary>
		public string Append(string prefix, string data)
		{
			if (string.IsNullOrEmpty(data))
				return _initialFileName;
			if (string.IsNullOrEmpty(prefix))
			{
				// With no prefix, a separator is inserted only between existing text and data.
				// Starting from "", Append("", "Sales") gives "Sales", and then Append("", "East")
				// gives "Sales_East".
				if (_initialFileName == "")
					_initialFileName = data;
				else
					_initialFileName = _initialFileName + FileNameSeparator + data;

				return _initialFileName;
			}

			// With a prefix, no separator goes before the prefix. Starting from "Sales",
			// Append("Q1", "East") gives "SalesQ1_East".
			_initialFileName = _initialFileName + prefix + FileNameSeparator + data;
			return _initialFileName;
		}

		/// <summary>
		/// Appends the current date and time to the excel/csv file name
		/// </summary>
		public string AppendDateTime()
		{
			// The parts are not zero-padded: month 3, day 7, hour 9 and minute 5 append _3_7_,
			// then the year, then _9_5. Each call appends another timestamp.
			return _initialFileName = _initialFileName + string.Format("{0}{1}{2}{3}{4}{5}{6}{7}{8}{9}", FileNameSeparator, DateTime.Now.Month, FileNameSeparator, DateTime.Now.Day, FileNameSeparator, DateTime.Now.Year, FileNameSeparator, DateTime.Now.Hour, FileNameSeparator, DateTime.Now.Minute);

		}

		public string AppendFinal(string extention)
		{
			AppendDateTime();
			AppendExtention(extention);
			return _initialFileName;
		}

		public string AppendFinalExcel()
		{
			AppendDateTime();
			AppendExtention(".xlsx");
			return _initialFileName;
		}

		/// <summary>
		/// Appends a file extention for the excel/csv file
		/// </summary>
		public string AppendExtention(string extention)
		{
			if (string.IsNullOrEmpty(extention))
				return _initialFileName;
			return _initialFileName = _initialFileName + extention;
		}
	}

	public class SPPrivileges
	{
		public SPPrivileges(UserPrivileges p_coreUser)
		{
			// Values are copied once, and Guid? and bool are value types. Later changes on the
			// UserPrivileges object show only through CoreUser, not through these properties. A
			// null argument throws NullReferenceException here.
			SupervisingManagerGuid = p_coreUser.SupervisingManagerGUID;
			TcoGuid = p_coreUser.TCOGUID;
			UserGuid = p_coreUser.UserGUID;
			IsLimitByAccount = p_coreUser.IsLimitedByAccount;
			IsLimitByOrg = p_coreUser.IsLimitedByOrg;
			CoreUser = p_coreUser;
		}

		public UserPrivileges CoreUser;

		public Guid? UserGuid
		{
			get;
			set;
		}

		public Guid? SupervisingManagerGuid
		{
			get;
			set;
		}

		public Guid? TcoGuid
		{
			get;
			set;
		}

		public bool IsLimitByAccount
		{
			get;
			set;
		}

		public bool IsLimitByOrg
		{
			get;
			private set;
		}
	}
}
