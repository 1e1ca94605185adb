' Makes the embedded LoadOptionSetControl1 usable as an IMetaEditControl inside a WinForms form by
' forwarding each interface property and method to it and re-raising its four events as this
' control's own. The constructor builds the designer components first and only then subscribes to
' the inner control's events, so the inner control must already exist when the handlers are
' attached. State such as TableName, HasChanges and MetaEditManager is kept only in the inner
' control, and the wrapper stores none of it. Callers talk to the wrapper through the interface,
' and event subscribers receive the inner control's sender and arguments unchanged.
Imports System.ComponentModel
Imports Unique.Framework.MetaAssoc.Client
Imports Unique.Meta.BaseRule
Imports Unique.Utilities
Imports Unique.CAIRS.WPF

Public Class LoadOptionSetWrapperControl
    Inherits UserControl
    Implements IMetaEditControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Initialize()

    End Sub

    ''' <summary>
    ''' Runs only after InitializeComponent, because that call creates LoadOptionSetControl1;
    ''' subscribing any earlier would use a control that does not exist yet.
    ''' </summary>
    Private Sub Initialize()

        SetupEventHandlers()

    End Sub

    ' we're just referring to the WPF Control property here
    Public ReadOnly Property TableName As String Implements IMetaEditControl.TableName
        Get
            Return LoadOptionSetControl1.TableName
        End Get
    End Property

    ' we're just referring to the WPF Control property here
    Public ReadOnly Property MetaRuleSet As RuleSet Implements IMetaEditControl.MetaRuleSet
        Get
            Return LoadOptionSetControl1.MetaRuleSet
        End Get
    End Property

    ' we're just referring to the WPF Control property here
    Public Property MetaEditManager As MetaFormEditManager Implements IMetaEditControl.MetaEditManager
        Get
            Return LoadOptionSetControl1.MetaEditManager
        End Get
        Set(value As MetaFormEditManager)
            ' The value is stored only in the inner control, so the getter above returns whatever
            ' the inner control currently holds, including any change the inner control makes
            ' itself.
            LoadOptionSetControl1.MetaEditManager = value
        End Set
    End Property

    ' we're just referring to the WPF Control property here
    Public ReadOnly Property HasChanges As Boolean Implements IMetaEditControl.HasChanges
        Get
            Return LoadOptionSetControl1.HasChanges
        End Get
    End Property

    ' we're just referring to the WPF Control property here
    Public ReadOnly Property SyncronizationKey As String Implements IMetaEditControl.SyncronizationKey
        Get
            Return LoadOptionSetControl1.SyncronizationKey
        End Get
    End Property

    ' ================================================================================================================
    ' Events
    ' ================================================================================================================

    Public Event FocusChanged As FocusChangedEventHandler Implements IMetaEditControl.FocusChanged
    Public Event ApplyRelatedValue As ApplyValueEventHandler Implements IMetaEditControl.ApplyRelatedValue
    Public Event InitNewRecord As InitNewRecordEventHandler Implements IMetaEditControl.InitNewRecord
    Public Event AfterDataLoaded As AfterDataLoadedEventHandler Implements IMetaEditControl.AfterDataLoaded

    ''' <summary>
    ''' Each AddHandler pairs one inner event with one local handler of the same name, so all four
    ''' interface events reach this control's subscribers.
    ''' </summary>
    Private Sub SetupEventHandlers()

        ' hook us up!
        AddHandler LoadOptionSetControl1.FocusChanged, AddressOf EditControl_FocusChanged
        AddHandler LoadOptionSetControl1.ApplyRelatedValue, AddressOf EditControl_ApplyRelatedValue
        AddHandler LoadOptionSetControl1.InitNewRecord, AddressOf EditControl_InitNewRecord
        AddHandler LoadOptionSetControl1.AfterDataLoaded, AddressOf EditControl_AfterDataLoaded

    End Sub

    Private Sub EditControl_FocusChanged(sender As Object, e As FocusChangedEventArgs)

        ' The original sender is passed on rather than Me, so subscribers see the inner control as
        ' the source of the event, not this wrapper.
        RaiseEvent FocusChanged(sender, e)

    End Sub
    Private Sub EditControl_ApplyRelatedValue(sender As Object, e As ApplyValueEventArgs)

        RaiseEvent ApplyRelatedValue(sender, e)

    End Sub

    Private Sub EditControl_InitNewRecord(sender As Object, e As InitNewRecordEventArgs)

        RaiseEvent InitNewRecord(sender, e)

    End Sub

    Private Sub EditControl_AfterDataLoaded(sender As Object, e As ModelEventArgs)

        RaiseEvent AfterDataLoaded(sender, e)

    End Sub

    ' ================================================================================================================
    ' Methods
    ' ================================================================================================================

    Public Sub AfterInitialize() Implements IMetaEditControl.AfterInitialize

        LoadOptionSetControl1.AfterInitialize()

    End Sub

    Public Sub AfterLoadData(p_modelState As ModelState) Implements IMetaEditControl.AfterLoadData

        LoadOptionSetControl1.AfterLoadData(p_modelState)

    End Sub

    ''' <summary>
    ''' Detaches this control from its WinForms parent first, then lets the inner control run its
    ''' own removal, which releases its handlers without disposing anything.
    ''' </summary>
    Public Sub RemoveFromParent() Implements IMetaEditControl.RemoveFromParent

        'Interesting: this can still be nothing after checking is not nothing. And things seem to keep working...
        If Me IsNot Nothing Then
            ' The null-conditional operators turn a missing Parent or Controls collection into a
            ' no-op, so calling this on a control that was never added does not throw.
            Parent?.Controls?.Remove(Me)
        End If

        ' This is just used to remove the handlers
        ' no actual disposal
        LoadOptionSetControl1.RemoveFromParent()

    End Sub

    Public Sub ApplyNewRecordValues(e As InitNewRecordEventArgs) Implements IMetaEditControl.ApplyNewRecordValues

        LoadOptionSetControl1.ApplyNewRecordValues(e)

    End Sub

    Public Sub CommitPendingChanges() Implements IMetaEditControl.CommitPendingChanges

        LoadOptionSetControl1.CommitPendingChanges()

    End Sub

    ''' <summary>
    ''' Returns the inner control's result unchanged, so true or false means exactly what
    ''' LoadOptionSetControl1.TryApplyValue decides.
    ''' </summary>
    Public Function TryApplyValue(e As ApplyValueEventArgs) As Boolean Implements IMetaEditControl.TryApplyValue

        Return LoadOptionSetControl1.TryApplyValue(e)

    End Function

    ''' <summary>
    ''' showError is passed through unchanged, so whether a failure is shown to the user is decided
    ''' entirely by the inner control.
    ''' </summary>
    Public Function ValidateData(showError As Boolean) As Boolean Implements IMetaEditControl.ValidateData

        Return LoadOptionSetControl1.ValidateData(showError)

    End Function

End Class
