' Applies global edits to equipment/service items. Before the base update saves the edited view
' rows, DoUpdate copies each row's vendor onto its parent main record with a direct UPDATE. It
' issues one statement per distinct main GUID found in the first table of the model state's
' DataSet.
Imports Unique.CAIRS.Common
Public Class EquipmentServiceGlobalChange
    Inherits DAOBase

    Private Shared m_actionClass As Actions.EquipmentServiceGlobalChange


#Region " --- class implementation --- "

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Actions.EquipmentServiceGlobalChange
        Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Equipment/Service Global Change")

        helper.SourceSchema = New Schema.View.EquipmentServiceItemGlobalEdit
        helper.Displays.InsertUpdate = "BillableItemGlobalChange.InsertUpdate"

        helper.Displays.ListClass = m_actionClass.DisplayList

        Return helper
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' The vendor UPDATEs are executed one by one, immediately, before MyBase.DoUpdate runs;
    ''' nothing here undoes them if the later update fails.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        DoUpdate_BillableCost(p_modelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

    Private Sub DoUpdate_BillableCost(ByVal p_modelState As Utilities.ModelState)
        Dim schemaChange As New Schema.View.EquipmentServiceItemGlobalEdit
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim vendorLinks As New Generic.List(Of Guid)
        For Each row As DataRow In ds.Tables(0).Rows
            Dim billableCostGUID As Guid = CType(row(schemaChange.Fn(Schema.View.EquipmentServiceItemGlobalEdit.Fields.EquipmentServiceMainGUID)), Guid)

            ' The first row seen for a GUID decides its vendor: rows (G1,V1), (G1,V2), (G2,V3)
            ' issue two updates, G1 to V1 and G2 to V3.
            If vendorLinks.Contains(billableCostGUID) = False Then
                vendorLinks.Add(billableCostGUID)
                DoUpdate_BillableCost_VendorGUID(billableCostGUID, row(schemaChange.Fn(Schema.View.EquipmentServiceItemGlobalEdit.Fields.VendorGUID)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The vendor is taken as Object so that a DBNull cell from the row reaches the parameter as it
    ''' is.
    ''' </summary>
    Private Sub DoUpdate_BillableCost_VendorGUID(ByVal p_BillableCostGUID As Guid, ByVal p_VendorGUID As Object)
        Dim dbHelper As New DAOHelper
        Dim dbConn = dbHelper.DB.CreateConnection()
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim mainSchema As New Schema.EquipmentServiceMain

        cmdBuilder.AddRawSQLText("UPDATE ")
        cmdBuilder.AddRawSQLText(mainSchema.TableName)
        cmdBuilder.AddRawSQLText(" SET ")
        cmdBuilder.AddSQLExpression(mainSchema.Fn(Schema.EquipmentServiceMain.Fields.VendorGUID), "=", p_VendorGUID, DbType.Guid)

        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddSQLExpression(mainSchema.Fn(Schema.EquipmentServiceMain.Fields.GUID), "=", p_BillableCostGUID, DbType.Guid)
        dbHelper.DB.ExecuteNonQuery(cmdBuilder.BuildDbCommand)

    End Sub

#End Region

End Class
