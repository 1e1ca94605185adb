' Connects a Cisco BLF speed dial record to the meta edit framework through IMetaEditControl.
' AfterLoadData takes the "DTOSingle" model from the loaded state and places it in cntData's view
' model. HasChanges and ValidateData both work from that view model. When no model is present,
' they report no changes and valid data.
Imports Unique.CAIRS.WPF.Areas.Switch
Imports Unique.Framework.MetaAssoc.Client
Imports Unique.Framework.StandardDirectory.Model
Imports Unique.Utilities

Public Class CiscoBLFSpeedDialControl
    Implements IMetaEditControl

    ReadOnly Property TableName As String Implements IMetaEditControl.TableName
        Get
            Return "CiscoSpeedDial"
        End Get
    End Property

    ReadOnly Property MetaRuleSet As Unique.Meta.BaseRule.RuleSet Implements IMetaEditControl.MetaRuleSet
        Get
            Return Nothing
        End Get
    End Property

    Property MetaEditManager As MetaFormEditManager Implements IMetaEditControl.MetaEditManager

    ReadOnly Property HasChanges As Boolean Implements IMetaEditControl.HasChanges
        Get
            ' With no view model there is nothing to save; otherwise the change flag is whatever
            ' ShouldSave returns.
            If cntData.ViewModel Is Nothing Then
                Return False
            End If

            Return cntData.ViewModel.ShouldSave()
        End Get
    End Property

    ReadOnly Property SyncronizationKey As String Implements IMetaEditControl.SyncronizationKey
        Get
            Return String.Empty
        End Get
    End Property


    'Not using these, do not know why they are here.
    Public Event FocusChanged As FocusChangedEventHandler Implements IMetaEditControl.FocusChanged
    Public Event ApplyRelatedValue As ApplyValueEventHandler Implements IMetaEditControl.ApplyRelatedValue
    Public Event InitNewRecord As InitNewRecordEventHandler Implements IMetaEditControl.InitNewRecord
    Public Event AfterDataLoaded As AfterDataLoadedEventHandler Implements IMetaEditControl.AfterDataLoaded

    Public Sub AfterInitialize() Implements IMetaEditControl.AfterInitialize
        'Nothing
    End Sub

    Public Sub AfterLoadData(p_modelState As ModelState) Implements IMetaEditControl.AfterLoadData
        ' If the "DTOSingle" entry is not a CiscoBLFSpeedDialModel, TryCast leaves the view model
        ' as Nothing rather than throwing.
        cntData.ViewModel = TryCast(p_modelState.HashTable("DTOSingle"), CiscoBLFSpeedDialModel)
    End Sub


    Public Sub RemoveFromParent() Implements IMetaEditControl.RemoveFromParent
        ' The removal only happens when the control has a parent with a Controls collection.
        If Me.Parent IsNot Nothing AndAlso Me.Parent.Controls IsNot Nothing Then
            Me.Parent.Controls.Remove(Me)
        End If
    End Sub

    Public Sub ApplyNewRecordValues(e As InitNewRecordEventArgs) Implements IMetaEditControl.ApplyNewRecordValues

    End Sub

    Public Sub CommitPendingChanges() Implements IMetaEditControl.CommitPendingChanges

    End Sub

    ''' <summary>
    ''' An empty function body returns False, the default Boolean value.
    ''' </summary>
    Public Function TryApplyValue(e As ApplyValueEventArgs) As Boolean Implements IMetaEditControl.TryApplyValue

    End Function

    Public Function ValidateData(showError As Boolean) As Boolean Implements IMetaEditControl.ValidateData
        If cntData.ViewModel Is Nothing Then
            Return True
        End If

        ' The ShouldSave result is ignored here; the call runs before GetValidationError is read.
        cntData.ViewModel.ShouldSave()

        Dim strValidationError As String = cntData.ViewModel.GetValidationError()
        ' An empty or null error string passes. Any other text returns False and is displayed only
        ' if showError is True.
        If Not String.IsNullOrEmpty(strValidationError) Then
            If showError Then
                DisplayMessage.Show(strValidationError)
            End If
            Return False
        End If

        Return True
    End Function

End Class
