using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Input;
using Unique.Bindable;
using Unique.Meta.Report;
using Unique.Meta.Report.ViewModel;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Edits the chain of functions of one report field (a display or sort field): the field, its
    /// functions, and the functions offered. The function builder and the field's popup editor
    /// bind to it.
    /// </summary>
    public class FunctionEditManager : BasePropertyManager
    {
        public FunctionEditManager()
        {
            FunctionSet = new FunctionSet();
        }

        /// <summary>
        /// An editor holding the stored functions of a field; none when the field has no function
        /// (the popup editor makes one when it is opened).
        /// </summary>
        public static FunctionEditManager TryGetNew(IEnumerable<SingleFunction> functions, AvailableField field)
        {
            if (functions == null || !functions.Any()) return null;

            var result = new FunctionEditManager();
            result.Field = field;
            result.FunctionSet = new FunctionSet(functions);
            return result;
        }

        private FunctionSet m_FunctionSet;
        public FunctionSet FunctionSet
        {
            get { return m_FunctionSet; }
            set
            {
                if (m_FunctionSet != null) m_FunctionSet.PropertyChanged -= FunctionSet_PropertyChanged;
                SetPropertyField(ref m_FunctionSet, value);
                if (m_FunctionSet != null) m_FunctionSet.PropertyChanged += FunctionSet_PropertyChanged;
                OnPropertyChanged(nameof(Recommendations), false);
            }
        }

        private void FunctionSet_PropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // A changed chain changes the incoming type of the next function.
            if (e.PropertyName == nameof(Unique.Meta.Report.FunctionSet.Functions))
            {
                OnPropertyChanged(nameof(Recommendations), false);
            }
        }

        private AvailableField m_Field;
        public AvailableField Field
        {
            get { return m_Field; }
            set
            {
                SetPropertyField(ref m_Field, value);
                OnPropertyChanged(nameof(Recommendations), false);
            }
        }

        private FunctionOptionList m_AvailableFunctions;
        public FunctionOptionList AvailableFunctions
        {
            get { return m_AvailableFunctions; }
            set
            {
                SetPropertyField(ref m_AvailableFunctions, value);
                OnPropertyChanged(nameof(Recommendations), false);
            }
        }

        /// <summary>
        /// The type of value the next function gets: what the last function of the chain gives,
        /// or the field's own type when the chain is empty.
        /// </summary>
        public DbType? IncomingDataType
        {
            get
            {
                if (FunctionSet != null && FunctionSet.Functions.Count > 0)
                {
                    return FunctionSet.Functions.Last().ReturnType;
                }
                if (Field?.Field == null) return null;
                return Field.Field.GetDbType();
            }
        }

        /// <summary>
        /// The functions offered that take the incoming value, each with the command that adds it
        /// to the chain (the field's context menu).
        /// </summary>
        public List<FunctionRecommendation> Recommendations
        {
            get
            {
                var options = AvailableFunctions ?? new FunctionOptionList();
                DbType? incoming = IncomingDataType;
                return options.RootGroup.Functions
                    .Where(f => f.CanTake(incoming))
                    .Select(f => new FunctionRecommendation(this, f))
                    .ToList();
            }
        }

        /// <summary>Adds a copy of the function at the end of the chain.</summary>
        public void AddFunction(SingleFunction function)
        {
            if (function == null) return;
            if (FunctionSet == null) FunctionSet = new FunctionSet();
            FunctionSet.Functions.Add(function.Copy());
        }
    }

    /// <summary>
    /// A function offered for a field, with the command that adds it to the field's chain.
    /// </summary>
    public class FunctionRecommendation
    {
        public FunctionRecommendation(FunctionEditManager editManager, SingleFunction function)
        {
            Function = function;
            AddFunctionCommand = new AddCommand(editManager, function);
        }

        public SingleFunction Function { get; private set; }

        public string Name => Function.Name;

        public string Description => Function.Description;

        public ICommand AddFunctionCommand { get; private set; }

        private class AddCommand : ICommand
        {
            private readonly FunctionEditManager m_editManager;
            private readonly SingleFunction m_function;

            public AddCommand(FunctionEditManager editManager, SingleFunction function)
            {
                m_editManager = editManager;
                m_function = function;
            }

            // The function always fits the chain it was offered for.
            public event EventHandler CanExecuteChanged { add { } remove { } }

            public bool CanExecute(object parameter)
            {
                return m_editManager != null;
            }

            public void Execute(object parameter)
            {
                m_editManager.AddFunction(m_function);
            }
        }
    }
}
