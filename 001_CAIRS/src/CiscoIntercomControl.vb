' Connects a CiscoIntercom record to an edit control within the meta-association edit framework.
' The framework passes loaded state to AfterLoadData, which stores the single model on cntData.
' HasChanges and ValidateData both read that stored model, so they only give meaningful answers
' after a load has run. While no model is stored, the control reports no changes and passes
' validation.
Imports Unique
Imports Unique.Framework.MetaAssoc.Client

Public Class CiscoIntercomControl
    Implements IMetaEditControl

#Region "IRAppControl implementation"

#Region "IMetaEditControl implemtation"

    ''' <summary>
    ''' This is the table identifier the framework uses to match this control to its CiscoIntercom
    ''' records.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements Framework.MetaAssoc.Client.IMetaEditControl.TableName
        Get
            Return "CiscoIntercom"
        End Get
    End Property

    Public ReadOnly Property MetaRuleSet As Meta.BaseRule.RuleSet Implements Framework.MetaAssoc.Client.IMetaEditControl.MetaRuleSet
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' This is auto-implemented and is assigned from outside; nothing in this class reads it.
    ''' </summary>
    Public Property MetaEditManager As Framework.MetaAssoc.Client.MetaFormEditManager Implements Framework.MetaAssoc.Client.IMetaEditControl.MetaEditManager

    Public ReadOnly Property HasChanges As Boolean Implements Framework.MetaAssoc.Client.IMetaEditControl.HasChanges
        Get
            ' No model is present before the first load, or when the load produced no
            ' CiscoIntercomModel, so there is nothing to save.
            If cntData.ViewModel Is Nothing Then Return False

            Return cntData.ViewModel.ShouldSave()
        End Get
    End Property

    Public ReadOnly Property SyncronizationKey As String Implements Framework.MetaAssoc.Client.IMetaEditControl.SyncronizationKey
        Get
            Return String.Empty
        End Get
    End Property

    Public Event FocusChanged(ByVal sender As Object, ByVal e As Framework.MetaAssoc.Client.FocusChangedEventArgs) Implements Framework.MetaAssoc.Client.IMetaEditControl.FocusChanged
    Public Event ApplyRelatedValue(ByVal sender As Object, ByVal e As Framework.MetaAssoc.Client.ApplyValueEventArgs) Implements Framework.MetaAssoc.Client.IMetaEditControl.ApplyRelatedValue
    Public Event InitNewRecord(ByVal sender As Object, ByVal e As Framework.MetaAssoc.Client.InitNewRecordEventArgs) Implements Framework.MetaAssoc.Client.IMetaEditControl.InitNewRecord
    Public Event AfterDataLoaded(ByVal sender As Object, ByVal e As Unique.Utilities.ModelEventArgs) Implements Framework.MetaAssoc.Client.IMetaEditControl.AfterDataLoaded
    Public Sub AfterInitialize() Implements Framework.MetaAssoc.Client.IMetaEditControl.AfterInitialize
    End Sub

    Public Sub AfterLoadData(ByVal p_modelState As Utilities.ModelState) Implements Framework.MetaAssoc.Client.IMetaEditControl.AfterLoadData
        ' This reads the "DTOSingle" entry. TryCast gives Nothing when that value is not a
        ' CiscoIntercomModel, which keeps HasChanges False and ValidateData True until a later
        ' load succeeds.
        Me.cntData.ViewModel = TryCast(p_modelState.HashTable("DTOSingle"), Unique.Framework.StandardDirectory.Model.CiscoIntercomModel)
    End Sub

    Public Sub RemoveFromParent() Implements Framework.MetaAssoc.Client.IMetaEditControl.RemoveFromParent
        ' The null-conditional operators make this do nothing when the control has no parent or
        ' the parent exposes no Controls.
        Me.Parent?.Controls?.Remove(Me)
    End Sub

    Public Sub ApplyNewRecordValues(e As Framework.MetaAssoc.Client.InitNewRecordEventArgs) Implements Framework.MetaAssoc.Client.IMetaEditControl.ApplyNewRecordValues
    End Sub

    Public Sub CommitPendingChanges() Implements Framework.MetaAssoc.Client.IMetaEditControl.CommitPendingChanges
    End Sub

    ''' <summary>
    ''' With no body, Visual Basic returns the default False, so this control reports that it
    ''' applied no related value.
    ''' </summary>
    Public Function TryApplyValue(e As Framework.MetaAssoc.Client.ApplyValueEventArgs) As Boolean Implements Framework.MetaAssoc.Client.IMetaEditControl.TryApplyValue
    End Function

    Public Function ValidateData(showError As Boolean) As Boolean Implements Framework.MetaAssoc.Client.IMetaEditControl.ValidateData
        If Me.cntData.ViewModel Is Nothing Then Return True

        ' The return value of ShouldSave is ignored here. GetValidationError is therefore
        ' consulted whether ShouldSave returns True or False.
        Me.cntData.ViewModel.ShouldSave()
        Dim msg As String = cntData.ViewModel.GetValidationError()
        If Not String.IsNullOrEmpty(msg) Then
            ' False is returned whatever showError is, so callers can validate silently and still
            ' block the save.
            If showError Then DisplayMessage.Show(msg)
            Return False
        End If

        Return True
    End Function

#End Region

#End Region

End Class
