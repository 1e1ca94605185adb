/*
 * Describes the ConnectionFillPercentage_Total view, whose rows pair a ConnectionGUID with a
 * Combined_Total. It does so through SchemaDef constants, SchemaName name builders, and the
 * NPoco-mapped DTOBasic that Query uses as its row type.
 */
using System;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConnectionFillPercentageTotal
{
    public class SchemaDef
    {
        public const String TableOrViewName = "ConnectionFillPercentage_Total";
        public const String FdConnectionGUID = "ConnectionGUID";
        public const String FdCombinedTotal = "Combined_Total";
    }

    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "ConnectionFillPercentage_Total";
        }
        public String FnConnectionGUID(bool includeTableName = false)
        {
            String fName = "ConnectionGUID";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage_Total." + fName;
            }
            return fName;
        }
        /// <summary>
        /// Passing true gives "ConnectionFillPercentage_Total.Combined_Total". SQL needs that form
        /// when a second source with a Combined_Total column, such as ConnectionFillPercentage, is
        /// in the same statement.
        /// </summary>
        public String FnCombinedTotal(bool includeTableName = false)
        {
            String fName = "Combined_Total";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage_Total." + fName;
            }
            return fName;
        }
    }

    [Serializable]
    [Reflection.TableOrView("ConnectionFillPercentage_Total")]
    [TableName("ConnectionFillPercentage_Total")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Column("ConnectionGUID")]
        [Reflection.Column("ConnectionGUID")]
        public Guid ConnectionGUID { get; set; }

        /// <summary>
        /// Declared Nullable&lt;Int32&gt;, so a row with no total reads back as null. Callers must
        /// test HasValue before using the number.
        /// </summary>
        [Column("Combined_Total")]
        [Reflection.Column("Combined_Total")]
        public Nullable<Int32> CombinedTotal { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
    }
}
