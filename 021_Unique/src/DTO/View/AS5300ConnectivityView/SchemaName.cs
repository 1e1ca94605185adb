/*
 * Names the sixteen columns of the AS5300ConnectivityView view for code that builds queries.
 * SchemaDef supplies compile-time constants, which DTOBasic's attributes need because attribute
 * arguments must be constants. SchemaName exposes each constant through a method that returns the
 * bare name or the name prefixed with the view and a dot. Every method types the prefix as its own
 * literal rather than taking it from SchemaDef.TableOrViewName, so the two must be kept equal by
 * hand.
 */
using System;
using Unique.DTO.View.AS5300ConnectivityView;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.AS5300ConnectivityView
{
    /// <summary>
    /// Changing a value here renames the column at once for DTOBasic's mapping attributes and for
    /// the matching Fn method, since both read it.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Not read by the SchemaName methods below, which spell out the same text themselves.
        /// </summary>
        public const string TableOrViewName = "AS5300ConnectivityView";
        public const string FdGUID = "GUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdBuildingName = "Building_Name";
        public const string FdDirectoryBuildingName = "Directory_Building_Name";
        public const string FdAlternateLocation = "Alternate_Location";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
        public const string FdDomain = "Domain";
        public const string FdType = "Type";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdSwitchName = "Switch_Name";
    }

    /// <summary>
    /// Holds no state, so one instance can serve any number of calls; each method's result depends
    /// only on its flag.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns "AS5300ConnectivityView", the same text as SchemaDef.TableOrViewName, without a
        /// trailing dot.
        /// </summary>
        public  string TableOrViewName()
        {
           return "AS5300ConnectivityView";
        }



        /// <summary>
        /// A default call gives "GUID" and FnGUID(true) gives "AS5300ConnectivityView.GUID". The
        /// bare value is assigned first and then replaced, not appended to, when the flag is set.
        /// </summary>
        public string FnGUID( bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdGUID;
            return ret;
        }

        public string FnDirectoryNumber( bool includeTableName = false)
        {
            string ret = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdDirectoryNumber;
            return ret;
        }

        public string FnBuildingName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdBuildingName;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdBuildingName;
            return ret;
        }

        /// <summary>
        /// Example: FnDirectoryBuildingName(true) returns
        /// "AS5300ConnectivityView.Directory_Building_Name"; the underscores come from the constant
        /// and are not added by the method.
        /// </summary>
        public string FnDirectoryBuildingName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdDirectoryBuildingName;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdDirectoryBuildingName;
            return ret;
        }

        public string FnAlternateLocation( bool includeTableName = false)
        {
            string ret = SchemaDef.FdAlternateLocation;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdAlternateLocation;
            return ret;
        }

        public string FnFloor( bool includeTableName = false)
        {
            string ret = SchemaDef.FdFloor;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdFloor;
            return ret;
        }

        /// <summary>
        /// FnFloor, FnRoom and FnJack follow the same rule; FnRoom(true) yields
        /// "AS5300ConnectivityView.Room".
        /// </summary>
        public string FnRoom( bool includeTableName = false)
        {
            string ret = SchemaDef.FdRoom;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdRoom;
            return ret;
        }

        public string FnJack( bool includeTableName = false)
        {
            string ret = SchemaDef.FdJack;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdJack;
            return ret;
        }

        /// <summary>
        /// The three Misc methods differ only in the constant they read: FnConnectivityMisc2()
        /// returns "Connectivity_Misc_2".
        /// </summary>
        public string FnConnectivityMisc1( bool includeTableName = false)
        {
            string ret = SchemaDef.FdConnectivityMisc1;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdConnectivityMisc1;
            return ret;
        }

        public string FnConnectivityMisc2( bool includeTableName = false)
        {
            string ret = SchemaDef.FdConnectivityMisc2;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdConnectivityMisc2;
            return ret;
        }

        public string FnConnectivityMisc3( bool includeTableName = false)
        {
            string ret = SchemaDef.FdConnectivityMisc3;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdConnectivityMisc3;
            return ret;
        }

        public string FnDomain( bool includeTableName = false)
        {
            string ret = SchemaDef.FdDomain;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdDomain;
            return ret;
        }

        public string FnType( bool includeTableName = false)
        {
            string ret = SchemaDef.FdType;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdType;
            return ret;
        }

        /// <summary>
        /// Called without the flag, FnFirstName and FnLastName return the same text as the
        /// accounting view's helpers, because both views name these columns alike. Only the
        /// qualified form tells the two views apart.
        /// </summary>
        public string FnFirstName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdFirstName;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdFirstName;
            return ret;
        }

        public string FnLastName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdLastName;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdLastName;
            return ret;
        }

        /// <summary>
        /// Returns "Switch_Name" or "AS5300ConnectivityView.Switch_Name"; neither part is quoted or
        /// bracketed, so the result is raw identifier text.
        /// </summary>
        public string FnSwitchName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdSwitchName;
            if (includeTableName)
                ret = "AS5300ConnectivityView." + SchemaDef.FdSwitchName;
            return ret;
        }
    }
}
