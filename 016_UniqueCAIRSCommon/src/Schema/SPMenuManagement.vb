' Defines a small table of Boolean switches, one for each Subscriber Portal menu item, keyed by a
' Byte ID. GetFields builds the column list once and DBFields caches it. DBFieldItem, Fn, SQLJoin
' and the ID unique constraint all resolve names through that cached collection by the Fields enum
' name. The class also files its meta properties under the "Subscribers" action class and reports
' one schema change through GetChanges. It adds no foreign keys or indexes.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SPMenuManagement
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
        ' Registers the table under the literal action class "Subscribers" rather than under its
        ' own TblName, as Site does.
        GetMetaProperties.ActionClass.Add("Subscribers")
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds a new collection, stores it in m_DbFields and returns it, so a direct call replaces
    ''' any cached list. DBFields calls it only while m_DbFields is Nothing.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' Only ID passes True as the third argument and uses LeaveAlone, while each menu flag
        ' after it is given DbFieldDefault.MakeTrue.
        m_DbFields.Add(New DBField(TableName, Fields.ID.ToString, True, GetType(Byte), 0, Utilities.DbFieldDefault.LeaveAlone))
        m_DbFields.Add(New DBField(TableName, Fields.Show_Billing_Menu_Item.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.MakeTrue, , , , "Show the Billing Menu item in Subscriber Portal?"))
        m_DbFields.Add(New DBField(TableName, Fields.Show_Phonebook.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.MakeTrue, , , , "Show the Phonebook Menu item in Subscriber Portal?"))

        m_DbFields.Add(New DBField(TableName, Fields.Show_Service_Requests_Menu_Item.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.MakeTrue, , , , "Show the Service Request Menu items in Subscriber Portal?"))
        m_DbFields.Add(New DBField(TableName, Fields.Show_Troubles_Menu_Item.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.MakeTrue, , , , "Show the Troubles Menu item in Subscriber Portal?"))
        m_DbFields.Add(New DBField(TableName, Fields.Show_Control_Numbers_Menu_Item.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.MakeTrue, , , , "Show the Toll Tickets Menu item in Subscriber Portal?"))
        m_DbFields.Add(New DBField(TableName, Fields.Show_Call_Record_Search_Menu_Item.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.MakeTrue, , , , "Show the Call Record Search Menu Item?", ))
        m_DbFields.Add(New DBField(TableName, Fields.Show_Inventory_Menu_Item.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.MakeTrue, , , , "Show the Inventory Menu Item?"))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the field list on first read and returns the same instance after that; every name
    ''' lookup in this class passes through here.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' dsNew must already hold a table named TableName, because the table is looked up by name
        ' and passed straight on.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.ID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#Region "Table Name and Structure/Fields"

    ''' <summary>
    ''' Works only because GetFields keyed each DBField with the same Fields.X.ToString; each of the
    ''' eight Fields members has a matching entry.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SPMenuManagement.Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored PermName, prefixed with the table name and a dot when IncludeTableInName
    ''' is True: Fn(Fields.ID, True) gives TableName &amp; "." &amp; the ID column's PermName.
    ''' </summary>
    Public Shadows ReadOnly Property Fn(ByVal WhichField As SPMenuManagement.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    ''' <summary>
    ''' Adds no spaces or quoting, so SQLJoin(Fields.Show_Phonebook, " = ", "1") yields
    ''' "&lt;table&gt;.&lt;PermName&gt; = 1"; the caller supplies spacing and quotes in Operator and
    ''' Value.
    ''' </summary>
    Public Shadows Function SQLJoin(ByVal WhichField As SPMenuManagement.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

    Public ReadOnly Property Description As String
        Get
            Return "Keeps track of what menu items Subscriber Portal should and should NOT display."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Returns a single change entry naming the column Show_Toll_Tickets_Menu_Item. That name is
    ''' not a Fields member, so it is given as a literal string instead of through Fn.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changesList As New List(Of Utility.ChangeSchemaItem)
        changesList.Add(New Utility.ChangeSchemaItem("Show_Toll_Tickets_Menu_Item", #2011-08-11#))
        Return changesList
    End Function

    ''' <summary>
    ''' Member names are the keys GetFields and DBFieldItem use, so renaming a member changes which
    ''' column is looked up.
    ''' </summary>
    Public Enum Fields
        [ID]
        Show_Billing_Menu_Item
        ''' <summary> Decides if we should show Phonebook menu item in Subscriber Portal </summary>
        <SuccinctCaption("CAP_PHONEBOOK_MENU")>
        <Description(SiteUserSpace.SPMenuManagment_Show_Phonebook_Description)>
        <AvailableInMetaData()>
        Show_Phonebook

        ''' <summary> Decides if we should show Service Request menu item in Subscriber Portal </summary>
        <SuccinctCaption("CAP_SERVICE_REQUEST_MENU")>
        <Description(SiteUserSpace.SPMenuManagment_Show_Service_Requests_Menu_Item_Description)>
        <AvailableInMetaData()>
        Show_Service_Requests_Menu_Item

        ''' <summary> Decides if we should show Troubles Menu Menu item in Subscriber Portal </summary>
        <SuccinctCaption("CAP_TROUBLES_MENU")>
        <Description(SiteUserSpace.SPMenuManagment_Show_Troubles_Menu_Item_Description)>
        <AvailableInMetaData()>
        Show_Troubles_Menu_Item

        ''' <summary> Decides if we should show Tolls Tickets Menu menu item in Subscriber Portal </summary>
        <SuccinctCaption("CAP_CONTROL_NUMBERS_MENU")>
        <Description(SiteUserSpace.SPMenuManagment_Show_Control_Numbers_Menu_Item_Description)>
        <AvailableInMetaData()>
        Show_Control_Numbers_Menu_Item

        ''' <summary> Decides if we should show Call Record Search Menu menu item in Subscriber Portal </summary>
        <SuccinctCaption("CAP_CALL_RECORD_SEARCH_MENU")>
        <Description(SiteUserSpace.SPMenuManagment_Show_Call_Record_Search_Menu_Item_Description)>
        <AvailableInMetaData()>
        Show_Call_Record_Search_Menu_Item

        ''' <summary> Decides if we should show Inventory menu item in Subscriber Portal </summary>
        <SuccinctCaption("INVENTORY_MENU_ITEM")>
        <Description(SiteUserSpace.SPMenuManagment_Show_Inventory_Menu_Item_Description)>
        <AvailableInMetaData(GetAllDescendants:=True)>
        Show_Inventory_Menu_Item
    End Enum
End Class
End Namespace
