using System;
using System.Collections.Generic;
using Unique.Model.OptionSet;

namespace Unique.Framework.MetaAssoc.Client
{
    /// <summary>
    /// Joins the edit controls of one form: a related value raised by one control is offered to
    /// the others until one accepts it, a new record started in one control lets the others apply
    /// their new-record values, and a load parameter chosen in one control is passed to the form.
    /// </summary>
    public class MetaFormEditManager : IDisposable
    {
        private readonly List<IMetaEditControl> m_controls = new List<IMetaEditControl>();

        public event EventHandler<ItemSelectedEventArgs> LoadParameterSelected;

        public void AddControl(IMetaEditControl control)
        {
            if (control == null || m_controls.Contains(control))
                return;
            m_controls.Add(control);
            control.MetaEditManager = this;
            control.ApplyRelatedValue += Control_ApplyRelatedValue;
            control.InitNewRecord += Control_InitNewRecord;
        }

        public void OnLoadParameterSelected(object sender, ItemSelectedEventArgs e)
        {
            LoadParameterSelected?.Invoke(sender, e);
        }

        private void Control_ApplyRelatedValue(object sender, ApplyValueEventArgs e)
        {
            foreach (var control in m_controls.ToArray())
            {
                if (ReferenceEquals(control, sender))
                    continue;
                if (control.TryApplyValue(e))
                    return;
            }
        }

        private void Control_InitNewRecord(object sender, InitNewRecordEventArgs e)
        {
            foreach (var control in m_controls.ToArray())
            {
                if (ReferenceEquals(control, sender))
                    continue;
                control.ApplyNewRecordValues(e);
            }
        }

        public void Dispose()
        {
            foreach (var control in m_controls)
            {
                control.ApplyRelatedValue -= Control_ApplyRelatedValue;
                control.InitNewRecord -= Control_InitNewRecord;
            }
            m_controls.Clear();
            LoadParameterSelected = null;
        }
    }
}
