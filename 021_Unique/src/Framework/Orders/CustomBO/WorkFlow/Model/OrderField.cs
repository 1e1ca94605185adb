using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows;
using Unique.Bindable;

namespace Unique.Framework.Orders.CustomBO.WorkFlow.Model
{
    /// <summary>
    /// One choice of a drop-down order field: the stored code and the text shown for it.
    /// </summary>
    [Serializable]
    public class OrderFieldCode
    {
        public object Code { get; set; }
        public string Value { get; set; }
    }

    /// <summary>
    /// A field of the order that a work center fills in.
    /// </summary>
    [Serializable]
    public class OrderField : BasePropertyManager
    {
        public OrderField()
        {
            CodeList = new ObservableCollection<OrderFieldCode>();
        }

        public WorkCenter WorkCenter { get; set; }

        public Guid GUID { get; set; }

        public string Caption { get; set; }

        private object m_value;
        public object Value
        {
            get { return m_value; }
            set { SetPropertyField(ref m_value, value); }
        }

        public bool IsRequired { get; set; }

        public bool IsEditable { get; set; }

        public bool IsEnabled { get; set; }

        /// <summary>
        /// Whether the user may add a new item for the field as well as pick one.
        /// </summary>
        public bool CanAddNew { get; set; }

        public bool IsEmpty
        {
            get { return Value == null || Value is DBNull || (Value is string && string.IsNullOrWhiteSpace((string)Value)); }
        }

        public ObservableCollection<OrderFieldCode> CodeList { get; private set; }

        public virtual bool IsDropdown
        {
            get { return false; }
        }

        public Visibility NonDropdownVisibility
        {
            get { return IsDropdown ? Visibility.Collapsed : Visibility.Visible; }
        }

        public Visibility AddNewVisibility
        {
            get { return CanAddNew ? Visibility.Visible : Visibility.Collapsed; }
        }

        /// <summary>
        /// Asks the order screen, through the work flow, to pick the component this field holds.
        /// </summary>
        public void SelectComponent()
        {
            WorkCenter?.TimeFrame?.Main?.OnComponentSelectionRequested(this);
        }
    }

    /// <summary>
    /// An order field whose value is one of a list of codes, loaded the first time the list opens.
    /// </summary>
    [Serializable]
    public class OrderDropdownField : OrderField
    {
        private bool m_codesRequested;

        public override bool IsDropdown
        {
            get { return true; }
        }

        public void DropdownRequested()
        {
            if (m_codesRequested) return;
            m_codesRequested = true;
            AsyncDataRequest.Begin(AsyncDataRequest.FieldCodes, GUID, data =>
            {
                var codes = data as IEnumerable<OrderFieldCode>;
                if (codes == null) return;
                foreach (var code in codes)
                    CodeList.Add(code);
            });
        }
    }
}
