' Manages equipment and service type records on top of DAOBase, which does the generic list,
' select and insert work configured by Settings. When the model state carries an Is_Service_Type
' flag, lists are filtered on it and the name column's caption switches between "Service Type" and
' "Equipment Type". One custom action reports under "IsAssigned" whether a record with a given
' GUID exists.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.Utilities

''' <summary>
''' Equipment Service Type business object
''' </summary>
Public Class EquipmentServiceType
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Must be Shared because it is called inside the MyBase.New argument, where instance members
    ''' cannot yet be used.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim newsettings As New DAOBaseHelper(New Actions.EquipmentServiceType, "Equipment Service Type")

        newsettings.PrimarySortField = Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type.ToString()
        newsettings.SourceSchema = New Schema.EquipmentServiceType()

        newsettings.Displays.InsertUpdate = "EquipmentServiceType.InsertUpdate"
        newsettings.Displays.List = "EquipmentServiceType.List"

        Return newsettings
    End Function

    ''' <summary>
    ''' Handle custom business locic
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

        ' Only the IsValidBillableCostType action is handled here; every other custom key goes to
        ' the base class.
        Select Case p_modelState.ActionKey
            Case "EquipmentServiceType.SELECT.IsValidBillableCostType"
                IsValidBillableCostType(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)

        Dim keyBillabele As String = Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString()
        ' Without the flag, the base list runs unfiltered and the caption stays unchanged.
        If Not p_modelState.HashTable.Contains(keyBillabele) Then
            MyBase.DoList(p_modelState) : Exit Sub
        End If

        ' Example: with Is_Service_Type = True, the condition Is_Service_Type = True lists only
        ' service rows, and the column is captioned "Service Type".
        Dim billableValue As Boolean = CBool(p_modelState.HashTable(keyBillabele))
        Dim search As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        search.AddItemToSearch(New Utilities.Search.Item(keyBillabele, "=", billableValue, DbType.Boolean))

        ' The caption is set after the base list so that it applies to the DataSet the list placed
        ' under "DataSet".
        MyBase.DoList(p_modelState, search, Nothing)
        SetBillableCostTypeNameCaption(p_modelState, billableValue)

    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        MyBase.DoSelect(p_modelState)
        SetBillableCostTypeNameCaption(p_modelState)
    End Sub

    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)
        SetBillableCostTypeNameCaption(p_modelState)
    End Sub

    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As ModelState, ByVal isServiceType As Boolean)
        Dim caption As String
        If isServiceType Then
            caption = "Service Type"
        Else
            caption = "Equipment Type"
        End If

        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        ' Assumes the first table of that DataSet holds the Equipment_Or_Service_Type column.
        ds.Tables(0).Columns(Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type.ToString()).Caption = caption
    End Sub

    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As ModelState)
        Dim keyBillabele As String = Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString()
        ' Does nothing when the flag is absent, so select and insert set-up keep the default
        ' caption.
        If p_modelState.HashTable.Contains(keyBillabele) Then
            Dim billableValue As Boolean = CBool(p_modelState.HashTable(keyBillabele))
            SetBillableCostTypeNameCaption(p_modelState, billableValue)
        End If
    End Sub

    ''' <summary>
    ''' Check whether an Equipment Service Type record with the given GUID exists
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub IsValidBillableCostType(ByVal p_modelState As ModelState)
        Dim gdAllowableCostTypeID As GUID
        gdAllowableCostTypeID = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        Dim bctSchema As New Schema.EquipmentServiceType
        Dim fn As String = bctSchema.Fn(Schema.EquipmentServiceType.Fields.GUID)
        Dim billableCostTypeSearch As Utilities.Search.Item = New Utilities.Search.Item(fn, "=", gdAllowableCostTypeID, DbType.Guid)
        Dim dtEqServTypes As DataTable = DoSelectWithoutDisplay(bctSchema.TableName, billableCostTypeSearch, True, Nothing, 0, "*", Nothing, False)

        ' One matching row or more counts as existing.
        If dtEqServTypes.Rows.Count > 0 Then
            p_modelState.HashTable("IsAssigned") = True
        Else
            p_modelState.HashTable("IsAssigned") = False
        End If

    End Sub
End Class
