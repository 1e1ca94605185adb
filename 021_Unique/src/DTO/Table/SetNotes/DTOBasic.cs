/*
 * Maps one SetNotes row, keyed by its own GUID, with SetMainGUID as an ordinary non-key column.
 * Property names drop the underscores of the column names given in the attributes; for example,
 * DateOfNote maps to "Date_Of_Note".
 */
using System;
using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SetNotes {


[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView( "SetNotes" )]
[TableName("SetNotes")]
[PrimaryKey( "GUID" )]
[ExplicitColumns]
public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
{
#region PublicVirtualProperties


#region GUID

[Unique.Utilities.DTO.Reflection.PrimaryKey]
[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
[Column( "GUID" )]
public System.Guid GUID { get; set; }

#endregion
#region SetMainGUID

[Unique.Utilities.DTO.Reflection.Column( "SetMainGUID" )]
[Column( "SetMainGUID" )]
public System.Guid SetMainGUID { get; set; }

#endregion

#region DateOfNote

[Unique.Utilities.DTO.Reflection.Column( "Date_Of_Note" )]
[Column( "Date_Of_Note" )]
public System.DateTime DateOfNote { get; set; }

#endregion
#region NoteText

[Unique.Utilities.DTO.Reflection.Column( "Note_Text" )]
[Column( "Note_Text" )]
public System.String NoteText { get; set; }

#endregion
#region Author

/// <summary>
/// Author is the only nullable column here, so a note may have no author Guid.
/// </summary>
[Unique.Utilities.DTO.Reflection.Column( "Author" )]
[Column( "Author" )]
public System.Guid? Author { get; set; }

#endregion

#endregion

    /// <summary>
    /// Returns a shallow copy. Every property is a value type or an immutable string, so setting a
    /// property on the copy leaves the original unchanged.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)this.MemberwiseClone();
    }
}
}
