using Unique.Meta.BaseRule;
using Unique.Utilities;

namespace Unique.Framework.MetaAssoc.Client
{
    /// <summary>
    /// A record editor on a form whose editors work together through a MetaFormEditManager: it
    /// loads one table's data from a ModelState, reports focus changes, related values and new
    /// records, and accepts values and new-record defaults sent by the other editors.
    /// </summary>
    public interface IMetaEditControl
    {
        string TableName { get; }
        RuleSet MetaRuleSet { get; }
        MetaFormEditManager MetaEditManager { get; set; }
        bool HasChanges { get; }
        string SyncronizationKey { get; }

        event FocusChangedEventHandler FocusChanged;
        event ApplyValueEventHandler ApplyRelatedValue;
        event InitNewRecordEventHandler InitNewRecord;
        event AfterDataLoadedEventHandler AfterDataLoaded;

        void AfterInitialize();
        void AfterLoadData(ModelState p_modelState);
        void RemoveFromParent();
        void ApplyNewRecordValues(InitNewRecordEventArgs e);
        void CommitPendingChanges();
        bool TryApplyValue(ApplyValueEventArgs e);
        bool ValidateData(bool showError);
    }
}
