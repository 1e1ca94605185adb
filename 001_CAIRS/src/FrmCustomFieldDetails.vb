Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.ClientFacade

''' <summary>
''' FrmCustomFieldDetails is a form class that provides a user interface for a single Custom Field record
''' </summary> 
''' <remarks>True</remarks>
Public Class FrmCustomFieldDetails

    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New("WorkFlowCustomField.INSERT.BEGIN", "WorkFlowCustomField.INSERT", "WorkFlowCustomField.SELECT", "WorkFlowCustomField.UPDATE", deleteFunction, False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        MyBase.amcDetails = Me.amcSubFormDerived
    End Sub

    ''' <summary>
	''' This controller will manage all of the data being displayed in the TreeControl
	''' </summary>
	''' <value>a UniqueGridTreeController object</value>
	''' <remarks>True</remarks>
	Private WithEvents m_treeController As UniqueGridTreeController

	''' <summary>
	''' A private member field to store the CustomField GUID
	''' </summary>
	''' <remarks>True</remarks>
    Private m_customFieldGUID As Guid
    ''' <summary>
	''' A private member field to store the Band for a Frame Usage
	''' </summary>
	''' <remarks>True</remarks>
    Private m_bandFrameUsage As ZenleMexBand
    ''' <summary>
    ''' a member to hold the GUID of the custom field 
    ''' </summary>
    ''' <remarks></remarks>
    Private m_recGUID As Guid
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        'Need to set the customFieldId here. This is needed
        'so we can populate datatypeid with correct value.
        m_recGUID = detailRecordGuid

        ' Assumes the display table holds at least one row. Only drop-down fields show the values
        ' grid; other types hide it.
        If CType(amcDetails.DisplayTable.Rows(0)(WorkFlowCustomField.Fields.Field_Type.ToString), Integer) = WorkFlowCustomField.Type.Dropdown Then
            Me.GridControl1.Visible = True
            Me.GridSearchControl1.Visible = True
            ' Each call builds a new controller and replaces any earlier one, so TreeController is
            ' Nothing until a drop-down field has been loaded.
            m_treeController = New UniqueGridTreeController(Me.GridControl1.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("WorkFlowCustomDropDownValues.LIST", Nothing, "WorkFlowCustomDropDownValues.INSERT", "WorkFlowCustomDropDownValues.UPDATE", "WorkFlowCustomDropDownValues.DELETE", Nothing))
            Me.m_treeController.PrimaryBand.BandCaption = "Drop Down Values"
            Me.GridSearchControl1.BannerLabelText = "Drop Down Values"
            Me.GridSearchControl1.InitControl(Me.m_treeController, False)
            ' For drop-down fields, the load succeeds only if the values also load.
            Return Me.m_treeController.LoadData(detailRecordGuid)
        Else
            Me.GridControl1.Visible = False
            Me.GridSearchControl1.Visible = False
        End If
        Return True

    End Function

    ''' <summary>
    ''' This form is want controls other parts, so this shared object allows the consorting class fo access it
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Taking this from the consorting class, because of all the back and forth calls between forms.</remarks>
    Public ReadOnly Property TreeController() As UniqueGridTreeController
        Get
            Return Me.m_treeController
        End Get
    End Property

    Public ReadOnly Property CustomFieldHasFocus() As Boolean
        Get
            ' True only while the field editor itself is the active control. The main form's
            ' Delete relies on this.
            Return ActiveControl Is amcDetails
        End Get
    End Property

    ''' <summary>
    ''' Without a controller there are no values to save. Otherwise the values' save result becomes
    ''' the form's save result.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Me.m_treeController Is Nothing Then Return True
        If m_treeController.HasChanges Then
            'allowing data to be saved
            Return m_treeController.SaveData

        End If
        Return True
    End Function

    ''' <summary>
	''' For Custom Field, we are interested in the field data, and also the selection data, so we must check for the changes in the parent class
	'''  and in the management class.
	''' </summary>
	''' <value></value>
	''' <returns>Boolean</returns>
	''' <remarks></remarks>
	Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Changes to the field or to its values both count. Reaching the end of the getter
            ' yields False.
            If MyBase.HasChanges Then Return True
            If Me.m_treeController IsNot Nothing Then
                If Me.m_treeController.HasChanges Then Return True
            End If
        End Get
    End Property

    Private Sub AfterCellDataUpdated(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles MyBase.GridAfterCellUpdate
        'the datatypeid is edited in the amc. 
        If e.Cell.Column.ToString = WorkFlowCustomField.Fields.Field_Type.ToString Then
            ' Changing the type to drop-down reloads the details, which creates the values grid
            ' for this record.
            If CType(e.Cell.Value.ToString, Integer) = WorkFlowCustomField.Type.Dropdown Then
                LoadDetails_AfterLoad(m_recGUID)
            End If
        End If

    End Sub

    ''' <summary>
	''' After Row Added, I want to register the Row
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub m_treeController_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        ' Links the new value to the field being edited.
        e.rowManagerForNewRow.UpdateFieldIfFound(WorkFlowCustomDropDownValues.Fields.CustomField_GUID.ToString, m_recGUID)
        Dim count As Integer = m_treeController.m_ultraGridControl.Rows.Count
        ' The display order is the grid's row count plus one, so with 3 rows the new value gets 4.
        e.rowManagerForNewRow.UpdateFieldIfFound(WorkFlowCustomDropDownValues.Fields.SortOrder.ToString, count + 1)

    End Sub

End Class
