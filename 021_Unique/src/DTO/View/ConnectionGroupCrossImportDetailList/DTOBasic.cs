/*
 * Describes the ConnectionGroupCrossImportDetailList view, whose rows link a group, path, detail
 * and terminal GUID to an integer path number. SchemaDef holds the names as constants, SchemaName
 * returns them bare or prefixed with the view name, and DTOBasic receives rows through NPoco
 * Column attributes. Query uses DTOBasic as its row type.
 */
using System;
using System.Linq;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConnectionGroupCrossImportDetailList
{
    /// <summary>
    /// Each constant equals the string in the matching DTOBasic Column attributes and SchemaName
    /// method. A column renamed in the view must be changed in all of these places.
    /// </summary>
    public class SchemaDef
    {
        public const String TableOrViewName = "ConnectionGroupCrossImportDetailList";
        public const String FdGroupGUID = "GroupGUID";
        public const String FdPathGUID = "PathGUID";
        public const String FdDetailGUID = "DetailGUID";
        public const String FdTerminalGUID = "TerminalGUID";
        public const String FdPathNumber = "Path_Number";
    }

    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "ConnectionGroupCrossImportDetailList";
        }
        /// <summary>
        /// Defaults to the bare "GroupGUID". Passing true gives
        /// "ConnectionGroupCrossImportDetailList.GroupGUID", the form SQL needs when a joined
        /// source also has a GroupGUID column.
        /// </summary>
        public String FnGroupGUID(bool includeTableName = false)
        {
            String fName = "GroupGUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupCrossImportDetailList." + fName;
            }
            return fName;
        }
        public String FnPathGUID(bool includeTableName = false)
        {
            String fName = "PathGUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupCrossImportDetailList." + fName;
            }
            return fName;
        }
        public String FnDetailGUID(bool includeTableName = false)
        {
            String fName = "DetailGUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupCrossImportDetailList." + fName;
            }
            return fName;
        }
        public String FnTerminalGUID(bool includeTableName = false)
        {
            String fName = "TerminalGUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupCrossImportDetailList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// FnPathNumber(true) yields "ConnectionGroupCrossImportDetailList.Path_Number", and false
        /// yields "Path_Number". The prefix is a literal written in each method and is not read
        /// from TableOrViewName, so a rename must touch both.
        /// </summary>
        public String FnPathNumber(bool includeTableName = false)
        {
            String fName = "Path_Number";
            if (includeTableName)
            {
                fName = "ConnectionGroupCrossImportDetailList." + fName;
            }
            return fName;
        }
    }

    /// <summary>
    /// None of its properties is nullable. There are four Guid columns and an Int32 PathNumber, so
    /// unlike the count columns in the fill-percentage views, none of them can hold a NULL read
    /// from the view.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView("ConnectionGroupCrossImportDetailList")]
    [TableName("ConnectionGroupCrossImportDetailList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// GUID of the connection group.
        /// [Unique.Connection_Group.GUID]
        /// </summary>
        [Column("GroupGUID")]
        [Reflection.Column("GroupGUID")]
        public Guid GroupGUID { get; set; }

        /// <summary>
        /// GUID of the path.
        /// [Unique.Path.GUID]
        /// </summary>
        [Column("PathGUID")]
        [Reflection.Column("PathGUID")]
        public Guid PathGUID { get; set; }

        /// <summary>
        /// GUID of detail.
        /// [Unique.Detail.GUID]
        /// </summary>
        [Column("DetailGUID")]
        [Reflection.Column("DetailGUID")]
        public Guid DetailGUID { get; set; }

        /// <summary>
        /// GUID of terminal.
        /// [Unique.Terminal.GUID]
        /// </summary>
        [Column("TerminalGUID")]
        [Reflection.Column("TerminalGUID")]
        public Guid TerminalGUID { get; set; }

        /// <summary>
        /// Path number extracted from "V" detail.
        /// </summary>
        [Column("Path_Number")]
        [Reflection.Column("Path_Number")]
        public Int32 PathNumber { get; set; }

        /// <summary>
        /// Returns a shallow clone. All fields are Guid or Int32 value types, so the clone is fully
        /// independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members. It only fixes CommonQuery's type argument to this view's DTOBasic, and its
    /// constructor does no setup.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
    }
}
