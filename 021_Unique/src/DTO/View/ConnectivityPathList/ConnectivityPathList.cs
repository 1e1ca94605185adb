/*
 * Maps the ConnectivityPathList view, whose rows pair an out-side location with an in-side
 * location. The out side holds binding post, frame GUID, row, block and pin; the in side holds
 * multiple, terminal and path GUIDs plus the same five location fields. Names come only from
 * SchemaName methods and DTOBasic's attributes, since no SchemaDef class is declared here. Query
 * fixes CommonQuery to this DTOBasic with no extra members.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.ConnectivityPathList
{
    /// <summary>
    /// Stateless; each method returns the bare column name, or that name prefixed with
    /// "ConnectivityPathList." when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConnectivityPathList";
        }

        /// <summary>
        /// FnGUID() gives "GUID"; FnGUID(true) gives "ConnectivityPathList.GUID", for use where a
        /// joined table also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var name = "GUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnCrossConnectGUID(bool includeTableName = false)
        {
            var name = "CrossConnectGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnCrossTerminalGUID(bool includeTableName = false)
        {
            var name = "CrossTerminalGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnPosition(bool includeTableName = false)
        {
            var name = "Position";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnConnectionGUID(bool includeTableName = false)
        {
            var name = "ConnectionGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnConnectionPathGUID(bool includeTableName = false)
        {
            var name = "ConnectionPathGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnMultiChannelGUID(bool includeTableName = false)
        {
            var name = "MultiChannelGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnPathUsageGUID(bool includeTableName = false)
        {
            var name = "PathUsageGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnMultipleGUID(bool includeTableName = false)
        {
            var name = "MultipleGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        /// <summary>
        /// Column texts mix styles: "Out_Binding_Post" keeps underscores but "OutFrameGUID" has
        /// none, so copy the returned string rather than rebuilding it from the method name.
        /// </summary>
        public string FnOutBindingPost(bool includeTableName = false)
        {
            var name = "Out_Binding_Post";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnOutFrameGUID(bool includeTableName = false)
        {
            var name = "OutFrameGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnOutRow(bool includeTableName = false)
        {
            var name = "Out_Row";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnOutBlock(bool includeTableName = false)
        {
            var name = "Out_Block";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnOutPin(bool includeTableName = false)
        {
            var name = "Out_Pin";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        /// <summary>
        /// The in-side key columns InMultipleGUID, InTerminalGUID and InPathGUID have no out-side
        /// methods of the same form in this class.
        /// </summary>
        public string FnInMultipleGUID(bool includeTableName = false)
        {
            var name = "InMultipleGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnInTerminalGUID(bool includeTableName = false)
        {
            var name = "InTerminalGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnInPathGUID(bool includeTableName = false)
        {
            var name = "InPathGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnInBindingPost(bool includeTableName = false)
        {
            var name = "In_Binding_Post";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnInFrameGUID(bool includeTableName = false)
        {
            var name = "InFrameGUID";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnInRow(bool includeTableName = false)
        {
            var name = "In_Row";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        public string FnInBlock(bool includeTableName = false)
        {
            var name = "In_Block";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
        /// <summary>
        /// FnInPin(true) yields "ConnectivityPathList.In_Pin", the last in-side location column.
        /// </summary>
        public string FnInPin(bool includeTableName = false)
        {
            var name = "In_Pin";
            if (includeTableName)
                name = "ConnectivityPathList." + name;
            return name;
        }
    }

    /// <summary>
    /// One row of the view. The Column attribute is written in full because both imported
    /// namespaces declare one, and every property gives the same text to both. [ExplicitColumns]
    /// limits mapping to attributed properties.
    /// </summary>
    [Serializable]
    [TableOrView("ConnectivityPathList")]
    [TableName("ConnectivityPathList")]
    [ExplicitColumns]

    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// CrossConnectGUID, CrossTerminalGUID, ConnectionGUID, ConnectionPathGUID and MultipleGUID
        /// are non-nullable, so every row carries all of them. MultiChannelGUID and PathUsageGUID
        /// may be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CrossConnectGUID")]
        [Unique.Lib.NPoco.Column("CrossConnectGUID")]
        public System.Guid CrossConnectGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("CrossTerminalGUID")]
        [Unique.Lib.NPoco.Column("CrossTerminalGUID")]
        public System.Guid CrossTerminalGUID { get; set; }
        /// <summary>
        /// Non-nullable Int16, so Position ranges from -32768 to 32767 and is always present.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Position")]
        [Unique.Lib.NPoco.Column("Position")]
        public Int16 Position { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("ConnectionGUID")]
        [Unique.Lib.NPoco.Column("ConnectionGUID")]
        public System.Guid ConnectionGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("ConnectionPathGUID")]
        [Unique.Lib.NPoco.Column("ConnectionPathGUID")]
        public System.Guid ConnectionPathGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("MultiChannelGUID")]
        [Unique.Lib.NPoco.Column("MultiChannelGUID")]
        public System.Guid? MultiChannelGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("PathUsageGUID")]
        [Unique.Lib.NPoco.Column("PathUsageGUID")]
        public System.Guid? PathUsageGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("MultipleGUID")]
        [Unique.Lib.NPoco.Column("MultipleGUID")]
        public System.Guid MultipleGUID { get; set; }
        /// <summary>
        /// Binding posts are int?, while rows, blocks and pins are Int16?. Mixing them in
        /// arithmetic widens the Int16 values to int.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Out_Binding_Post")]
        [Unique.Lib.NPoco.Column("Out_Binding_Post")]
        public int? OutBindingPost { get; set; }
        /// <summary>
        /// The frame is held as a GUID reference here, not as a text value, on both the out side
        /// and the in side (InFrameGUID).
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OutFrameGUID")]
        [Unique.Lib.NPoco.Column("OutFrameGUID")]
        public System.Guid? OutFrameGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Out_Row")]
        [Unique.Lib.NPoco.Column("Out_Row")]
        public Int16? OutRow { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Out_Block")]
        [Unique.Lib.NPoco.Column("Out_Block")]
        public Int16? OutBlock { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Out_Pin")]
        [Unique.Lib.NPoco.Column("Out_Pin")]
        public Int16? OutPin { get; set; }
        /// <summary>
        /// Every in-side field is nullable, so a row can carry an out-side location with no in-side
        /// counterpart.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("InMultipleGUID")]
        [Unique.Lib.NPoco.Column("InMultipleGUID")]
        public System.Guid? InMultipleGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("InTerminalGUID")]
        [Unique.Lib.NPoco.Column("InTerminalGUID")]
        public System.Guid? InTerminalGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("InPathGUID")]
        [Unique.Lib.NPoco.Column("InPathGUID")]
        public System.Guid? InPathGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("In_Binding_Post")]
        [Unique.Lib.NPoco.Column("In_Binding_Post")]
        public int? InBindingPost { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("InFrameGUID")]
        [Unique.Lib.NPoco.Column("InFrameGUID")]
        public System.Guid? InFrameGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("In_Row")]
        [Unique.Lib.NPoco.Column("In_Row")]
        public Int16? InRow { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("In_Block")]
        [Unique.Lib.NPoco.Column("In_Block")]
        public Int16? InBlock { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("In_Pin")]
        [Unique.Lib.NPoco.Column("In_Pin")]
        public Int16? InPin { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every property is a Guid, a number or a nullable
        /// of one, so the copy can be edited without affecting the source row.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members; all query behaviour comes from CommonQuery specialised to this DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
