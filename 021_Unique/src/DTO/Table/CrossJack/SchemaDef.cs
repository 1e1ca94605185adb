/*
 * Holds the CrossJack table name and its five column names as string constants, letting query code
 * refer to them without repeating literals.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CrossJack
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CrossJack";
        public const string FdCrossConnectGUID = "CrossConnectGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
    }
}
