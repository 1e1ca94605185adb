/*
 * Gives the column names of the ConnectivityPathList view as string constants, so other code can
 * name its fields without repeating literals. The class holds no state and no methods. Each Fd
 * constant's value must match the view's column exactly, while the constant name drops the
 * underscores, as FdOutBindingPost holding "Out_Binding_Post" shows.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.ConnectivityPathList
{
    public class SchemaDef
    {
        /// <summary>
        /// The view name, the only constant without the Fd prefix.
        /// </summary>
        public const String TableOrViewName = "ConnectivityPathList";
        public const String FdGUID = "GUID";
        public const String FdCrossConnectGUID = "CrossConnectGUID";
        public const String FdCrossTerminalGUID = "CrossTerminalGUID";
        public const String FdPosition = "Position";
        public const String FdConnectionGUID = "ConnectionGUID";
        public const String FdConnectionPathGUID = "ConnectionPathGUID";
        public const String FdMultiChannelGUID = "MultiChannelGUID";
        public const String FdPathUsageGUID = "PathUsageGUID";
        public const String FdMultipleGUID = "MultipleGUID";
        /// <summary>
        /// The Out and In groups mirror each other in Binding_Post, FrameGUID, Row, Block and Pin.
        /// </summary>
        public const String FdOutBindingPost = "Out_Binding_Post";
        public const String FdOutFrameGUID = "OutFrameGUID";
        public const String FdOutRow = "Out_Row";
        public const String FdOutBlock = "Out_Block";
        public const String FdOutPin = "Out_Pin";
        public const String FdInMultipleGUID = "InMultipleGUID";
        public const String FdInTerminalGUID = "InTerminalGUID";
        public const String FdInPathGUID = "InPathGUID";
        public const String FdInBindingPost = "In_Binding_Post";
        public const String FdInFrameGUID = "InFrameGUID";
        public const String FdInRow = "In_Row";
        public const String FdInBlock = "In_Block";
        public const String FdInPin = "In_Pin";
    }
}
