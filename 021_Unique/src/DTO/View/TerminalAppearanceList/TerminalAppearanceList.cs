/*
 * Describes TerminalAppearanceList for data access. DTOBasic receives each row through the column
 * named in its Column attribute pairs, and Query inherits all behaviour from CommonQuery for
 * DTOBasic. SchemaName returns the column names as plain or view-qualified strings. The column
 * names exist as strings only in the attributes and in SchemaName's methods, so code that needs a
 * compile-time constant has to use the literal. The frame, binding post, row, block and pin
 * columns are nullable while the other Guid keys and the two bool flags are not, which decides
 * where callers must test HasValue.
 */
namespace Unique.DTO.View.TerminalAppearanceList
{
    using Lib.NPoco;
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.Xml.Serialization;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    /// <summary>
    /// ExplicitColumns, as in NPoco, maps only attributed properties. Both table attributes and the
    /// prefix literal in every SchemaName method must spell the view name identically.
    /// </summary>
    [System.Serializable()]
    [TableOrViewAttribute("TerminalAppearanceList")]
    [TableName("TerminalAppearanceList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The five Guid keys GUID, ConnectionGUID, ConnectionPathGUID, BuildingGUID and
        /// TerminalGUID are non-nullable, so each DTO carries a value for every one of them.
        /// FrameGUID further down is the only nullable Guid.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("ConnectionGUID")]
        [Unique.Utilities.DTO.Reflection.Column("ConnectionGUID")]
        public System.Guid ConnectionGUID { get; set; }

        [Unique.Lib.NPoco.Column("ConnectionPathGUID")]
        [Unique.Utilities.DTO.Reflection.Column("ConnectionPathGUID")]
        public System.Guid ConnectionPathGUID { get; set; }

        [Unique.Lib.NPoco.Column("BuildingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        public System.Guid BuildingGUID { get; set; }

        [Unique.Lib.NPoco.Column("Building_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Lib.NPoco.Column("TerminalGUID")]
        [Unique.Utilities.DTO.Reflection.Column("TerminalGUID")]
        public System.Guid TerminalGUID { get; set; }

        [Unique.Lib.NPoco.Column("Connection_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Connection_Name")]
        public string ConnectionName { get; set; }

        /// <summary>
        /// Path_Number is a non-nullable int, unlike the nullable short columns below, so reading
        /// it needs no HasValue test.
        /// </summary>
        [Unique.Lib.NPoco.Column("Path_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Path_Number")]
        public int PathNumber { get; set; }

        /// <summary>
        /// The property keeps the lower-case "or" of the column "Item_Number_or_Name", and its Fn
        /// method FnItemNumberorName uses the same spelling.
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }

        [Unique.Lib.NPoco.Column("Port")]
        [Unique.Utilities.DTO.Reflection.Column("Port")]
        public string Port { get; set; }

        /// <summary>
        /// Connected is text, not a bool like Working and Reserved. It cannot be tested as a flag,
        /// and its meaning depends on the stored string.
        /// </summary>
        [Unique.Lib.NPoco.Column("Connected")]
        [Unique.Utilities.DTO.Reflection.Column("Connected")]
        public string Connected { get; set; }

        /// <summary>
        /// Binding_Post is a nullable int, and Row_Number, Block_Number and Pin_Number are nullable
        /// shorts. On an unfilled DTO each is null, so test HasValue before reading Value.
        /// </summary>
        [Unique.Lib.NPoco.Column("Binding_Post")]
        [Unique.Utilities.DTO.Reflection.Column("Binding_Post")]
        public System.Nullable <int> BindingPost { get; set; }

        [Unique.Lib.NPoco.Column("FrameGUID")]
        [Unique.Utilities.DTO.Reflection.Column("FrameGUID")]
        public System.Nullable <System.Guid> FrameGUID { get; set; }

        [Unique.Lib.NPoco.Column("Row_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Row_Number")]
        public System.Nullable <short> RowNumber { get; set; }

        [Unique.Lib.NPoco.Column("Block_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Block_Number")]
        public System.Nullable <short> BlockNumber { get; set; }

        [Unique.Lib.NPoco.Column("Pin_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Pin_Number")]
        public System.Nullable <short> PinNumber { get; set; }

        /// <summary>
        /// Working and Reserved are plain bools with two states only, so the DTO cannot mark either
        /// as unknown.
        /// </summary>
        [Unique.Lib.NPoco.Column("Working")]
        [Unique.Utilities.DTO.Reflection.Column("Working")]
        public bool Working { get; set; }

        [Unique.Lib.NPoco.Column("Reserved")]
        [Unique.Utilities.DTO.Reflection.Column("Reserved")]
        public bool Reserved { get; set; }

        /// <summary>
        /// MemberwiseClone yields a shallow copy. All members are strings, value types or nullable
        /// value types, so the copy can be changed without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query adds no members; CommonQuery closed over DTOBasic supplies all of its behaviour.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

    /// <summary>
    /// Apart from the attributes, the only source of column-name strings for this view. Its methods
    /// use no instance state, so any instance serves.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TerminalAppearanceList";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnConnectionGUID(bool includeTableName = false)
        {
            var fieldName = "ConnectionGUID";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnConnectionPathGUID(bool includeTableName = false)
        {
            var fieldName = "ConnectionPathGUID";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnBuildingGUID(bool includeTableName = false)
        {
            var fieldName = "BuildingGUID";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnBuildingName(bool includeTableName = false)
        {
            var fieldName = "Building_Name";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnTerminalGUID(bool includeTableName = false)
        {
            var fieldName = "TerminalGUID";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnConnectionName(bool includeTableName = false)
        {
            var fieldName = "Connection_Name";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// FnPathNumber(true) returns "TerminalAppearanceList.Path_Number", while FnPathNumber()
        /// returns "Path_Number".
        /// </summary>
        public string FnPathNumber(bool includeTableName = false)
        {
            var fieldName = "Path_Number";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnItemNumberorName(bool includeTableName = false)
        {
            var fieldName = "Item_Number_or_Name";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnPort(bool includeTableName = false)
        {
            var fieldName = "Port";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnConnected(bool includeTableName = false)
        {
            var fieldName = "Connected";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Fn methods for nullable columns return names like any other. Handling of null values is
        /// left to the code that runs the query.
        /// </summary>
        public string FnBindingPost(bool includeTableName = false)
        {
            var fieldName = "Binding_Post";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnFrameGUID(bool includeTableName = false)
        {
            var fieldName = "FrameGUID";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnRowNumber(bool includeTableName = false)
        {
            var fieldName = "Row_Number";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnBlockNumber(bool includeTableName = false)
        {
            var fieldName = "Block_Number";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnPinNumber(bool includeTableName = false)
        {
            var fieldName = "Pin_Number";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        public string FnWorking(bool includeTableName = false)
        {
            var fieldName = "Working";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// The last of the Fn methods. A new column needs a matching property with both Column
        /// attributes and a method here following the same prefix pattern.
        /// </summary>
        public string FnReserved(bool includeTableName = false)
        {
            var fieldName = "Reserved";
            if (includeTableName)
            {
                fieldName = "TerminalAppearanceList."+fieldName;
            }
            return fieldName;
        }
    }
}
