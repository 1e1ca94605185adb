/*
 * Plain data shapes for cross-connect work: rows read back for terminals, connections and pairs,
 * and request packs. The packs carry a cross connect, terminal, position and chosen pairs into
 * operations that fetch, add, create, delete or disconnect. Some packs hold GUIDs as strings and
 * others as System.Guid. AvailablePair is the list element of both AddPairPack and
 * CreateConnectionPack, and CreateConnectionPack also embeds a CrossTerminalOption. Every class
 * has a public parameterless constructor and settable properties, so each can be filled property
 * by property.
 */
namespace Unique.Meta.Custom.CrossConnect
{
    /// <summary>
    /// A terminal with its building name and site, room and floor text, plus an integer Position.
    /// </summary>
    public class Terminal
    {
        public System.Guid GUID { get; set; }
        
        public string Terminal_Name { get; set; }
        public string Building_Name { get; set; }
        public string Site { get; set; }
        public string Room { get; set; }
        public string Floor { get; set; }
        public int Position { get; set; }

        public Terminal()
        {
        }
    }

    /// <summary>
    /// Ties a cross terminal to a connection group by GUID, with the group's name, type and a
    /// multiple-channel flag. CrossTerminalOption has a flag of the same name.
    /// </summary>
    public class Connection
    {
        public System.Guid CrossTerminalGUID { get; set; }
        public System.Guid ConnectionGroupGUID { get; set; }
        
        public string Connection_Name { get; set; }

        public string Connection_Type { get; set; }
        public bool Multiple_Channel { get; set; }
        public int Position { get; set; }

        public Connection()
        { 
        }
    }

    /// <summary>
    /// One terminal and connection a new cross connection can go to, as FetchCrossTerminalOptionsPack
    /// searches them (by connection, building and terminal name); CreateConnectionPack carries the
    /// option chosen.
    /// </summary>
    public class CrossTerminalOption
    {
        public System.Guid CrossTerminalGUID { get; set; }
        public System.Guid TerminalGUID { get; set; }
        public System.Guid ConnectionGroupGUID { get; set; }

        public string Terminal_Name { get; set; }
        public string Building_Name { get; set; }
        public string Connection_Name { get; set; }
        public bool Multiple_Channel { get; set; }

        public CrossTerminalOption()
        {
        }
    }

    /// <summary>
    /// One pair's path details. Path usage, frame, row, block and pin are nullable, so a pair may
    /// lack any of them. Path_Number is always an int, and the four status flags read false unless
    /// set.
    /// </summary>
    public class PairInfo
    {
        public System.Guid GUID { get; set; }
        
        public System.Nullable<System.Guid> PathUsageGUID { get; set; }
        public string Path_Usage { get; set; }

        public string Binding_Post { get; set; }

        public System.Nullable<System.Guid> FrameGUID { get; set; }
        public string Frame_Name { get; set; }

        public System.Nullable<int> Row_Number { get; set; }

        public System.Nullable<int> Block_Number { get; set; }

        public System.Nullable<int> Pin_Number { get; set; }

        public int Path_Number { get; set; }
        public string Path_Information { get; set; }

        public string Path_Misc_1 { get; set; }

        public string Path_Misc_2 { get; set; }

        public bool Loaded { get; set; }

        public bool Protected { get; set; }

        public bool Working { get; set; }

        public bool Reserved { get; set; }
        /// <summary>
        /// DisconnectPairPack has a string field of this same name.
        /// </summary>
        public System.Guid CrossPathGUID { get; set; }

        public PairInfo()
        {
        }
    }

    public class FetchPairPack
    {
        public string CrossTerminalGUID { get; set; }
        public string CrossConnectGUID { get; set; }
        public FetchPairPack()
        {
        }
    }

    /// <summary>
    /// Path_Number is a string here, though PairInfo holds it as an int.
    /// </summary>
    public class AvailablePair
    {
        public string Path_Number { get; set; }
        public System.Guid GUID { get; set;}
        /// <summary>
        /// The initializer sets the all-zero GUID, which equals Guid.Empty and default(Guid), so
        /// the result matches leaving it out.
        /// </summary>
        public System.Guid MultipleGUID { get; set; } = new System.Guid("00000000-0000-0000-0000-000000000000");
        public bool Protected { get; set; }
        public bool Loaded { get; set; }
        public AvailablePair()
        {
        }
    }

    /// <summary>
    /// CrossConnectGUID is the only string identifier here. The from-terminal, to-terminal and
    /// connection identifiers are System.Guid.
    /// </summary>
    public class FetchAvailablePairPack
    {
        public System.Guid FromTerminalGUID { get; set; }
        public string CrossConnectGUID { get; set; }
        public System.Guid ToTerminalGUID { get; set; }
        public System.Guid ConnectionGUID { get; set; }
        public bool MultiChannel { get; set; }
        public int Page { get; set; }
        public FetchAvailablePairPack()
        { 
        }
    }

    /// <summary>
    /// The three search strings, TerminalGUID and Page are all set by the caller, and the strings
    /// are null when left unset.
    /// </summary>
    public class FetchCrossTerminalOptionsPack
    { 
        public string TerminalGUID { get; set; }
        public int Page { get; set; }
        public string ConnectionsSearch { get; set; }
        public string BuildingsSearch { get; set; }
        public string TerminalsSearch { get; set; }
        public FetchCrossTerminalOptionsPack()
        {
        }
    }

    /// <summary>
    /// Pairs is null until a caller assigns a list, because the constructor creates none.
    /// </summary>
    public class AddPairPack
    {
        public string CrossConnectGUID { get; set; }
        public string CrossTerminalGUID { get; set; }
        public System.Collections.Generic.List<AvailablePair> Pairs { get; set; }
        public string AssignmentGUID { get; set; }
        public AddPairPack()
        { 
        }
    }

    /// <summary>
    /// Holds the new terminal as a string in NewTerminalGUID and again inside SelectedConnection,
    /// whose TerminalGUID is a System.Guid.
    /// </summary>
    public class CreateConnectionPack
    {
        public string CrossConnectGUID { get; set; }
        public string SourceTerminalGUID { get; set; }
        public string NewTerminalGUID { get; set; }
        public int Position { get; set; }
        public System.Collections.Generic.List<AvailablePair> Pairs { get; set; }
        public CrossTerminalOption SelectedConnection { get; set; }
        public CreateConnectionPack()
        {
        }
    }

    /// <summary>
    /// Identifies the connection by cross connect GUID string and integer Position, which is the
    /// same pair of fields as in DisconnectPairPack.
    /// </summary>
    public class DeleteConnectionPack
    {
        public string CrossConnectGUID { get; set; }
        public int Position { get; set; }
        public DeleteConnectionPack()
        {
        }
    }

    /// <summary>
    /// LastPair is a plain flag that stays false unless the caller sets it.
    /// </summary>
    public class DisconnectPairPack
    {
        public string CrossPathGUID { get; set; }
        public string CrossConnectGUID { get; set; }
        public int Position { get; set; }
        public bool LastPair { get; set; }
        public string AssignmentGUID { get; set; }
        public DisconnectPairPack()
        {
        }
    }
}
