using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Data;
using System.Linq;
using Newtonsoft.Json;
using Unique.Bindable;

namespace Unique.Meta.Report
{
    /// <summary>
    /// A function applied to a report field's value before it is shown or sorted (e.g. the
    /// upper case of a text, the year of a date). Functions chain: each one takes the result of
    /// the one before it, the first one the field itself.
    /// </summary>
    public class SingleFunction
    {
        public SingleFunction()
        {
        }

        public SingleFunction(string name, string description, string sourceTemplate, DbType? limitToType, DbType? returnType)
        {
            Name = name;
            Description = description;
            Engine = new FunctionEngine { SourceTemplate = sourceTemplate };
            LimitToType = limitToType;
            ReturnType = returnType;
        }

        public string Name { get; set; }

        public string Description { get; set; }

        /// <summary>How the function is written in the report's query.</summary>
        public FunctionEngine Engine { get; set; }

        /// <summary>
        /// The type of value the function takes; VarNumeric takes any number. None: any value.
        /// </summary>
        public DbType? LimitToType { get; set; }

        /// <summary>The type of value the function gives; none when unknown.</summary>
        public DbType? ReturnType { get; set; }

        /// <summary>
        /// Whether the function takes a value of the incoming type: always without LimitToType or
        /// an unknown incoming type; VarNumeric takes every number type (and Boolean).
        /// </summary>
        public bool CanTake(DbType? incomingType)
        {
            if (!LimitToType.HasValue || !incomingType.HasValue) return true;
            if (LimitToType.Value == incomingType.Value) return true;
            if (LimitToType.Value != DbType.VarNumeric) return false;
            switch (incomingType.Value)
            {
                case DbType.Byte:
                case DbType.Boolean:
                case DbType.Currency:
                case DbType.Decimal:
                case DbType.Double:
                case DbType.Int16:
                case DbType.Int32:
                case DbType.Int64:
                case DbType.SByte:
                case DbType.Single:
                case DbType.UInt16:
                case DbType.UInt32:
                case DbType.UInt64:
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>A separate function of the same definition, for adding to a chain.</summary>
        public SingleFunction Copy()
        {
            var result = (SingleFunction)MemberwiseClone();
            result.Engine = Engine == null ? null : new FunctionEngine { SourceTemplate = Engine.SourceTemplate };
            return result;
        }

        public override string ToString()
        {
            return Name;
        }
    }

    /// <summary>
    /// The SQL of a function: SourceTemplate holds {0} where the incoming value goes, e.g.
    /// "UPPER({0})".
    /// </summary>
    public class FunctionEngine
    {
        public string SourceTemplate { get; set; }

        /// <summary>The function applied to the SQL expression of the incoming value.</summary>
        public string Apply(string sqlExpression)
        {
            if (string.IsNullOrEmpty(SourceTemplate)) return sqlExpression;
            return SourceTemplate.Replace("{0}", sqlExpression);
        }
    }

    /// <summary>
    /// The chain of functions applied to one report field, in order.
    /// </summary>
    public class FunctionSet : BasePropertyManager
    {
        private ObservableCollection<SingleFunction> m_Functions;

        public FunctionSet() : this(null)
        {
        }

        public FunctionSet(IEnumerable<SingleFunction> functions)
        {
            Functions = functions == null ? new ObservableCollection<SingleFunction>() : new ObservableCollection<SingleFunction>(functions);
        }

        public ObservableCollection<SingleFunction> Functions
        {
            get { return m_Functions; }
            set
            {
                if (m_Functions != null) m_Functions.CollectionChanged -= Functions_CollectionChanged;
                SetPropertyField(ref m_Functions, value);
                if (m_Functions != null) m_Functions.CollectionChanged += Functions_CollectionChanged;
                OnPropertyChanged(nameof(FunctionDescription), false);
            }
        }

        private void Functions_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            OnPropertyChanged(nameof(Functions));
            OnPropertyChanged(nameof(FunctionDescription), false);
        }

        /// <summary>
        /// The chain as the designer shows it, e.g. "Trim > Upper Case"; "(no function)" when empty.
        /// </summary>
        [JsonIgnore]
        public string FunctionDescription
        {
            get
            {
                if (m_Functions == null || m_Functions.Count == 0) return "(no function)";
                return string.Join(" > ", m_Functions.Select(f => f.Name));
            }
        }

        /// <summary>The SQL expression of the field with every function of the chain applied.</summary>
        public string Apply(string sqlExpression)
        {
            string result = sqlExpression;
            if (m_Functions == null) return result;
            foreach (SingleFunction function in m_Functions)
            {
                if (function.Engine != null) result = function.Engine.Apply(result);
            }
            return result;
        }
    }

    /// <summary>A named group of the functions offered.</summary>
    public class FunctionGroup
    {
        public FunctionGroup(string name)
        {
            Name = name;
            Functions = new List<SingleFunction>();
        }

        public string Name { get; set; }

        public List<SingleFunction> Functions { get; set; }
    }

    /// <summary>
    /// The functions a report field can be given, written for the report's SQL Server query.
    /// </summary>
    public class FunctionOptionList
    {
        public FunctionOptionList()
        {
            RootGroup = new FunctionGroup("Functions");
            var lst = RootGroup.Functions;

            lst.Add(new SingleFunction("Upper Case", "The text in capital letters.", "UPPER({0})", DbType.String, DbType.String));
            lst.Add(new SingleFunction("Lower Case", "The text in small letters.", "LOWER({0})", DbType.String, DbType.String));
            lst.Add(new SingleFunction("Trim", "The text without leading and trailing spaces.", "LTRIM(RTRIM({0}))", DbType.String, DbType.String));
            lst.Add(new SingleFunction("Length", "The number of characters of the text.", "LEN({0})", DbType.String, DbType.Int32));

            lst.Add(new SingleFunction("Date Only", "The date without its time of day.", "CONVERT(datetime, CONVERT(date, {0}))", DbType.DateTime, DbType.DateTime));
            lst.Add(new SingleFunction("Year", "The year of the date.", "YEAR({0})", DbType.DateTime, DbType.Int32));
            lst.Add(new SingleFunction("Month", "The month of the date, 1 to 12.", "MONTH({0})", DbType.DateTime, DbType.Int32));
            lst.Add(new SingleFunction("Day", "The day of the month of the date.", "DAY({0})", DbType.DateTime, DbType.Int32));
            lst.Add(new SingleFunction("Month Name", "The name of the month of the date.", "DATENAME(month, {0})", DbType.DateTime, DbType.String));
            lst.Add(new SingleFunction("Weekday Name", "The name of the day of the week of the date.", "DATENAME(weekday, {0})", DbType.DateTime, DbType.String));

            lst.Add(new SingleFunction("Round", "The number rounded to a whole number.", "ROUND({0}, 0)", DbType.VarNumeric, DbType.VarNumeric));
            lst.Add(new SingleFunction("Absolute Value", "The number without its sign.", "ABS({0})", DbType.VarNumeric, DbType.VarNumeric));

            lst.Add(new SingleFunction("As Text", "The value as text.", "CONVERT(nvarchar(max), {0})", null, DbType.String));
        }

        public FunctionGroup RootGroup { get; private set; }
    }
}
