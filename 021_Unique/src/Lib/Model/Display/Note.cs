/*
 * Maps a row of the Note table for display using the attributes from Unique.Lib.NPoco. Because of
 * ExplicitColumns, only members marked [Column] are mapped. Each setter passes its column name to
 * MarkColumnModified, so those strings must match the property names. The constructor assigns a
 * fresh GUID because the primary key is declared with AutoIncrement false.
 */
using Unique.Lib.NPoco;
using System;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.Display
{
	[Serializable]
	[TableName("Note")]
	[PrimaryKey("GUID", AutoIncrement = false)]
	[ExplicitColumns]
	[DisplayModel]
	public class Note : CairsDBRecord<Note>
	{
		private Guid _GUID;
		[Column]
		public Guid GUID { get { return this._GUID; } set { this._GUID = value; MarkColumnModified("GUID"); } }
		#region Properties with change tracking

		private string _NoteText;
		[Column]
		public string NoteText
		{
			get => _NoteText;
			set { _NoteText = value; MarkColumnModified("NoteText"); }
		}

		/// <summary>
		/// Includes initials only.
		/// </summary>
		public string Initials
		{
			get
			{
				// Builds up to two uppercase letters from the first two space-separated parts of
				// AuthorName and falls back to N. For example, "jane doe smith" gives JD, "Cher"
				// gives C, and null or empty gives N. A leading space gives N plus the next
				// initial (" jo" gives NJ), and a double space stops after the first letter. The
				// property has no [Column] attribute, so it is only computed and never stored.
				string initial = "N";
				if (!string.IsNullOrEmpty(AuthorName))
				{
					string[] initials = AuthorName.Split(' ');
					if (initials[0].Length > 0)
						initial = initials[0].Substring(0, 1).ToUpper();
					if (initials.Length > 1)
					{
						if (initials[1].Length > 0)
							initial += initials[1].Substring(0, 1).ToUpper();
					}
				}
				return initial;
			}
		}

		private DateTime _NoteDate;
		[Column]
		public DateTime NoteDate
		{
			get => _NoteDate;
			set { _NoteDate = value; MarkColumnModified("NoteDate"); }
		}

		private string _Subject;
		[Column]
		public string Subject
		{
			get => _Subject;
			set { _Subject = value; MarkColumnModified("Subject"); }
		}

		private string _AuthorName;
		[Column]
		public string AuthorName
		{
			get => _AuthorName;
			set { _AuthorName = value; MarkColumnModified("AuthorName"); }
		}

		private string _NoteHTML;
		[Column]
		public string NoteHTML
		{
			get => _NoteHTML;
			set { _NoteHTML = value; MarkColumnModified("NoteHTML"); }
		}

		private Guid _RelatedRecordGUID;
		[Column]
		public Guid RelatedRecordGUID
		{
			get => _RelatedRecordGUID;
			set { _RelatedRecordGUID = value; MarkColumnModified("RelatedRecordGUID"); }
		}

		private Guid? _CategoryGUID;
		[Column]
		public Guid? CategoryGUID
		{
			get => _CategoryGUID;
			set { _CategoryGUID = value; MarkColumnModified("CategoryGUID"); }
		}


		/// <summary>
		/// Ignore keeps this property out of column mapping. The ForeignKey attribute links it to
		/// the NoteCategory row whose GUID equals CategoryGUID, and it stays null until some code
		/// sets it.
		/// </summary>
		[ForeignKey(SourceColumn ="CategoryGUID", TargetTable = "NoteCategory", TargetColumn = "GUID")]
		[Ignore]
		public NoteCategory CategoryRecord
		{
			get;set;
		}
		#endregion

		public Note()
		{
			// This goes through the GUID setter, so a new note already has GUID marked modified.
			GUID = Guid.NewGuid();
		}
	}
}
