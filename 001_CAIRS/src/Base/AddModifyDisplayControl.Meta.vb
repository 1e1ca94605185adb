Imports Unique.Framework.MetaAssoc.Client

''' <summary>
''' The record editor on a form whose editors work together (MetaFormEditManager): focus changes
''' and related values pass between them. MultiModelEditControl hands the editor out as one of its
''' models' editors (IMetaEditControl).
''' </summary>
Partial Public Class AddModifyDisplayControl
    Implements IMetaEditControl

    ''' <summary>The manager of the form's editors (Nothing when the editor stands alone).</summary>
    Public Property MetaEditManager As Unique.Framework.MetaAssoc.Client.MetaFormEditManager Implements IMetaEditControl.MetaEditManager

    ''' <summary>A field of the record was changed: the other editors of the form may take the value.</summary>
    Public Event ApplyRelatedValue As ApplyValueEventHandler Implements IMetaEditControl.ApplyRelatedValue
    ''' <summary>The editor holds a new record: the other editors of the form may set up theirs.</summary>
    Public Event InitNewRecord As InitNewRecordEventHandler Implements IMetaEditControl.InitNewRecord
    ''' <summary>The editor was loaded with a model (AfterLoadData).</summary>
    Public Event AfterDataLoaded As AfterDataLoadedEventHandler Implements IMetaEditControl.AfterDataLoaded
    Private Event MetaFocusChanged As Unique.Framework.MetaAssoc.Client.FocusChangedEventHandler Implements IMetaEditControl.FocusChanged

    ' Set while a value from another editor is being applied, so it is not passed on again.
    Private m_applyingRelatedValue As Boolean

    Private Sub Meta_FocusChanged(ByVal sender As Object, ByVal e As FocusChangedEventArgs) Handles Me.FocusChanged
        RaiseEvent MetaFocusChanged(sender, e)
    End Sub

    Private Sub Meta_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles Me.GridAfterCellUpdate
        If m_applyingRelatedValue OrElse e.Cell Is Nothing Then Exit Sub
        RaiseEvent ApplyRelatedValue(Me, New ApplyValueEventArgs With {.RelatedTable = Me.TableName, .RelatedField = e.Cell.Column.Key, .NewValue = e.Cell.Value})
    End Sub

    Private ReadOnly Property IMetaEditControl_TableName As String Implements IMetaEditControl.TableName
        Get
            Return Me.TableName
        End Get
    End Property

    ''' <summary>The editor works from its display table; it has no rule set of its own.</summary>
    Private ReadOnly Property IMetaEditControl_MetaRuleSet As Unique.Meta.BaseRule.RuleSet Implements IMetaEditControl.MetaRuleSet
        Get
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property IMetaEditControl_HasChanges As Boolean Implements IMetaEditControl.HasChanges
        Get
            Return Me.HasChanges
        End Get
    End Property

    ''' <summary>An empty key: the record editor is not synchronized with other editors by key.</summary>
    Private ReadOnly Property IMetaEditControl_SyncronizationKey As String Implements IMetaEditControl.SyncronizationKey
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>After all editors of the form were set up: a new record is announced to the others.</summary>
    Private Sub IMetaEditControl_AfterInitialize() Implements IMetaEditControl.AfterInitialize
        If Me.IsNewRecord Then RaiseEvent InitNewRecord(Me, New InitNewRecordEventArgs())
    End Sub

    ''' <summary>Shows the record of the model and tells the form it was loaded.</summary>
    Private Sub IMetaEditControl_AfterLoadData(ByVal p_modelState As Unique.Utilities.ModelState) Implements IMetaEditControl.AfterLoadData
        Me.Initialize(p_modelState, 0, Nothing)
        RaiseEvent AfterDataLoaded(Me, New Unique.Utilities.ModelEventArgs(p_modelState))
    End Sub

    Private Sub IMetaEditControl_RemoveFromParent() Implements IMetaEditControl.RemoveFromParent
        If Me.Parent IsNot Nothing Then Me.Parent.Controls.Remove(Me)
    End Sub

    ''' <summary>Another editor holds a new record: this one's edit in progress is committed, so the record is ready to be saved with it.</summary>
    Private Sub IMetaEditControl_ApplyNewRecordValues(ByVal e As InitNewRecordEventArgs) Implements IMetaEditControl.ApplyNewRecordValues
        If Me.DataInitialized Then m_grid.UpdateData()
    End Sub

    Private Sub IMetaEditControl_CommitPendingChanges() Implements IMetaEditControl.CommitPendingChanges
        If Me.DataInitialized Then m_grid.UpdateData()
    End Sub

    ''' <summary>Takes a value another editor changed when this record has the field (of the same table, or of any table when none is named).</summary>
    Private Function IMetaEditControl_TryApplyValue(ByVal e As ApplyValueEventArgs) As Boolean Implements IMetaEditControl.TryApplyValue
        If e Is Nothing OrElse String.IsNullOrEmpty(e.RelatedField) Then Return False
        If Not String.IsNullOrEmpty(e.RelatedTable) AndAlso Not String.Equals(e.RelatedTable, Me.TableName, StringComparison.OrdinalIgnoreCase) Then Return False
        If Me.GridCell(e.RelatedField) Is Nothing Then Return False
        m_applyingRelatedValue = True
        Try
            Me.CurrentFieldValue(e.RelatedField, True, True) = If(e.NewValue, DBNull.Value)
        Finally
            m_applyingRelatedValue = False
        End Try
        Return True
    End Function

    Private Function IMetaEditControl_ValidateData(ByVal showError As Boolean) As Boolean Implements IMetaEditControl.ValidateData
        Return Me.ValidateAMCData(showError)
    End Function

End Class
