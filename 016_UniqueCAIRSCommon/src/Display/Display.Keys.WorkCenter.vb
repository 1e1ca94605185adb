Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Display

  Partial Public Class Keys

    Partial Public Class WorkCenter
      Inherits DisplayClassBase

#Region " Constants "

#End Region

#Region " Fill Methods "

      Private Sub Fill_WorkCenter_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

        Dim tWorkCenter As New Schema.WorkCenter

        For Each fld As DBField In tWorkCenter.DBFields

          ' The GUID column is the only field made read-only and hidden; every other WorkCenter
          ' field stays editable and visible.
          Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, _
              FillReadOnlyBooleanToEnum(fld.PermName = Schema.WorkCenter.Fields.GUID.ToString), tWorkCenter.TableName, _
              FillVisibleBooleanToEnum(fld.PermName <> Schema.WorkCenter.Fields.GUID.ToString))

        Next

        ' The display table takes the schema's table name, set once after all fields are added.
        displaySchema.DisplayTable.TableName = tWorkCenter.TableName

      End Sub

#End Region


    End Class

    Partial Public Class WorkOrderMain
      Inherits DisplayClassBase

#Region "Constants"

      Friend Const ClassName As String = "WorkOrderMain"
      ''' <summary>
      ''' Every key below is built from ClassName ("WorkOrderMain.List"), so renaming ClassName
      ''' changes every stored key string.
      ''' </summary>
      Public Const List As String = ClassName & ".List"
      Public Const HistoryList As String = ClassName & ".List.History"
      Public Const ListByWorkCenter As String = ClassName & ".List.ByWorkCenter"
      Public Const ListByBuilding As String = ClassName & ".List.ByBuilding"
      Public Const ListByWorkCenterWithPhone As String = ClassName & ".List.ByWorkCenter.WithPhone"
      Public Const ListByWorkCenterWithCircuit As String = ClassName & ".List.ByWorkCenter.WithCircuit"

      Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
      Public Const WorkOrderHeader As String = ClassName & ".InsertUpdate.Header"
      Public Const WorkOrderStatic As String = ClassName & ".InsertUpdate.Static"

      '' NEW PHONE WORKORDER ENHANCEMENT - Added code to add ListWithPhone key for method which retrieves a list of WorkOrderMains for a WorkCenter that has associated WorkOrderDetailPhones - 8/9/2011
      Public Const ListWithPhone As String = ClassName & ".List.WithPhone"

      '' Added ListWithCircuit to support new Search panel - 3/1/2012
      Public Const ListWithCircuit As String = ClassName & ".List.WithCircuit"

      '' New History tab for closed Work Orders only - 8/22/2011
      Public Const HistoryListWithPhone As String = ClassName & ".List.HistoryWithPhone"

      '' Added HistoryListWithCircuit to support new Search panel - 3/1/2012
      Public Const HistoryListWithCircuit As String = ClassName & ".List.HistoryWithCircuit"

#End Region

#Region "DisplayClassBase Implementation"

      Public Overrides ReadOnly Property Description() As String
        Get
          Return String.Empty
        End Get
      End Property

      Public Overrides ReadOnly Property DisplayClassName() As String
        Get
          Return ClassName
        End Get
      End Property

      Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
        Fill_WorkOrderMain(displaySchema, displayKey)
      End Sub

      Public Overrides ReadOnly Property FriendlyName() As String
        Get
          ' The friendly name is the same text as DisplayClassName.
          Return (DisplayClassName)
        End Get
      End Property

#End Region

#Region "Fill Methods"

      ''' <summary>
      ''' SourceSchema is set before the key is checked, so it is already replaced even when an
      ''' unknown key throws.
      ''' </summary>
      Private Sub Fill_WorkOrderMain(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

        'Standard work order header packet of info
        displaySchema.SourceSchema = New [Schema].WorkOrderMain()

        ' Keys are compared as exact strings, so each constant must stay distinct. A key with no
        ' Case here, including one declared above, reaches Case Else and throws.
        Select Case displayKey
          Case InsertUpdate
            Fill_WorkOrderMain_InsertUpdate(displaySchema, displayKey)

          Case WorkOrderHeader
            Fill_WorkOrderMain_Header(displaySchema, displayKey)

          Case WorkOrderStatic
            Fill_WorkOrderMain_Static(displaySchema, displayKey)

          Case List
            ' The Boolean is True only for the history keys and False for the current lists.
            Fill_WorkOrderMain_List(displaySchema, displayKey, False)

          '' NEW PHONE WORKORDER ENHANCEMENT - Added code to add a display key for WorkOrders with WorkOrderDetailPhones - 8/9/2011

          Case ListWithPhone
            Fill_WorkOrderMain_List_WithPhone(displaySchema, displayKey, False)

          '' New History tab for closed Work Orders only - 8/22/2011

          Case HistoryListWithPhone
            Fill_WorkOrderMain_List_WithPhone(displaySchema, displayKey, True)

          '' Added ListWithCircuit to support new Search panel - 3/1/2012
          Case ListWithCircuit
            Fill_WorkOrderMain_List_WithCircuit(displaySchema, displayKey, False)

          '' Added HistoryListWithCircuit to support new Search panel - 3/1/2012
          Case HistoryListWithCircuit
            Fill_WorkOrderMain_List_WithCircuit(displaySchema, displayKey, True)

          '' New History tab for closed Work Orders only - 8/22/2011
          Case HistoryList
            Fill_WorkOrderMain_List(displaySchema, displayKey, True)

          Case ListByWorkCenter
            Fill_WorkOrderMain_ListByWorkCenter(displaySchema, displayKey)

          Case ListByBuilding
            Fill_WorkOrderMain_ListByBuilding(displaySchema, displayKey)

          Case Else
            ' unknown work order display packet requested
            ThrowDisplayItemClassNotFoundException(displayKey)
        End Select

      End Sub

#End Region

    End Class

  End Class

End Namespace
