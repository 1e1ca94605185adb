/*
 * Holds the CollectLocation table's name and column names as string constants, and hands them out
 * through instance methods that can qualify each column with the table name. SchemaDef stores the
 * raw text, and SchemaName reads only from SchemaDef. A rename made in SchemaDef therefore reaches
 * every Fn method with no other edit. Each Fn method returns the bare column name, or the name
 * qualified as table-dot-column when asked.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CollectLocation
{
    /// <summary>
    /// These names are const, so C# copies their text into every assembly that reads them. After
    /// changing one, rebuild those callers, or they keep the old text.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Also serves as the prefix whenever a Fn method is asked to qualify a column.
        /// </summary>
        public const string TableOrViewName = "CollectLocation";
        public const string FdGUID = "GUID";
        public const string FdLocationComputerName = "Location_Computer_Name";
        public const string FdLocationIPAddress = "Location_IP_Address";
        public const string FdLocationIPv6Address = "Location_IPv6_Address";
        public const string FdLocationDateAdded = "Location_Date_Added";
        public const string FdLocationLastStartDate = "Location_Last_Start_Date";
        public const string FdLocationLastCheckInDate = "Location_Last_Check_In_Date";
        public const string FdLocationLatestExpectedCheckInDate = "Location_Latest_Expected_Check_In_Date";
        public const string FdLocationLastEndDate = "Location_Last_End_Date";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns the bare column name unless includeTableName is true; then it prepends the table
        /// name and a dot. For example, FnGUID(true) gives "CollectLocation.GUID" and FnGUID()
        /// gives "GUID". No quoting or bracketing is added around either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdGUID;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        /// <summary>
        /// Same pattern as FnGUID: FnLocationComputerName(true) yields
        /// "CollectLocation.Location_Computer_Name".
        /// </summary>
        public string FnLocationComputerName(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationComputerName;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationIPAddress(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationIPAddress;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationIPv6Address(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationIPv6Address;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationDateAdded(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationDateAdded;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationLastStartDate(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationLastStartDate;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationLastCheckInDate(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationLastCheckInDate;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationLatestExpectedCheckInDate(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationLatestExpectedCheckInDate;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        /// <summary>
        /// With the default false this returns only "Location_Last_End_Date". Pass true when
        /// another table in the same statement could have a column of that name.
        /// </summary>
        public string FnLocationLastEndDate(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationLastEndDate;


            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }
    }
}
