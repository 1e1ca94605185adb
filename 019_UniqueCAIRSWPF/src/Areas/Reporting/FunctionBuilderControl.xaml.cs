/*
 * Builds a chain of functions applied to a report field. Each added function receives the previous
 * function's return type, or the field's own type if it is first. Before a copy of a function is
 * appended, its LimitToType is checked against that incoming type, and any numeric type is
 * accepted where a generic number is required. The FunctionEditManager in DataContext holds the
 * chain, and errors from adding or deleting are shown through Message.ShowError.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using Unique.CAIRS.WPF.Util;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Interaction logic for FunctionBuilderControl.xaml
    /// </summary>
    public partial class FunctionBuilderControl : UserControl
    {
        public FunctionBuilderControl()
        {
            InitializeComponent();
        }

        private Unique.Meta.Report.SingleFunction GetAvailableFunctionFromSender(object sender)
        {
            object o = (sender as Control).DataContext;
            return o as Unique.Meta.Report.SingleFunction;
        }

        private void btnAdd_PreviewMouseDown(object sender, MouseButtonEventArgs e)
        {
            // Marking the preview event handled keeps the button's normal mouse handling from
            // running after this one.
            e.Handled = true;
            try
            {
                var function = GetAvailableFunctionFromSender(sender);
                if (!VerifyFunctionCanBeAdded(function)) return;

                EditManager.FunctionSet.Functions.Add(function.Copy());
            }
            catch (Exception ex)
            {
                Message.ShowError(ex);
            }
        }

        /// <summary>
        /// A function with no LimitToType, or a chain with no known incoming type, always passes.
        /// On a mismatch it throws an information message by default, or returns false when
        /// throwError is false.
        /// </summary>
        private bool VerifyFunctionCanBeAdded(Unique.Meta.Report.SingleFunction function, bool throwError = true)
        {
            if (!function.LimitToType.HasValue) return true;

            DbType? incomingType = GetIncomingDataType();
            if (!incomingType.HasValue) return true;

            if (DoesTypeMatch(function.LimitToType.Value, incomingType.Value)) return true;

            if (throwError)
            {
                throw new CoreBase.Exceptions.InformationMessageException(
                        "Cannot use this function here.  This function requires an incoming " + GetDisplayTypeName(function.LimitToType.Value) + " value.");
            }

            return false;
        }

        /// <summary>
        /// For example, a VarNumeric limit with Int32 incoming matches through the switch, while a
        /// String limit with Int32 incoming fails, since only VarNumeric accepts other types.
        /// </summary>
        private bool DoesTypeMatch(DbType limitToType, DbType incomingType)
        {
            if (limitToType == incomingType) return true;

            if (limitToType == DbType.VarNumeric)
            {
                switch (incomingType)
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
                    case DbType.VarNumeric:
                        return true;

                    default: return false;
                }
            }

            return false;
        }

        /// <summary>
        /// Three types get friendly names; the others fall back to the lower-cased enum name, so
        /// Boolean becomes boolean.
        /// </summary>
        private string GetDisplayTypeName(DbType incomingType)
        {
            if (incomingType == DbType.DateTime) return "date or time";
            if (incomingType == DbType.String) return "text";
            if (incomingType == DbType.VarNumeric) return "number";

            return incomingType.ToString().ToLower();
        }

        /// <summary>
        /// With functions [A, B] already chained, the next function receives B's ReturnType; with
        /// none, it receives the field's type.
        /// </summary>
        private DbType? GetIncomingDataType()
        {
            if (EditManager.FunctionSet.Functions.Count > 0)
            {
                return EditManager.FunctionSet.Functions.Last().ReturnType;
            }
            else
            {
                return EditManager.Field.Field.GetDbType();
            }
        }

        private FunctionEditManager EditManager
        {
            get { return (FunctionEditManager)this.DataContext; }
        }

        /// <summary>
        /// Removes the function bound to the pressed row from the chain.
        /// </summary>
        private void btnDelete_PreviewMouseDown(object sender, MouseButtonEventArgs e)
        {
            e.Handled = true;
            try
            { 
                var function = GetAvailableFunctionFromSender(sender);
                EditManager.FunctionSet.Functions.Remove(function);
            }
            catch (Exception ex)
            {
                Message.ShowError(ex);
            }
        }
    }
}
