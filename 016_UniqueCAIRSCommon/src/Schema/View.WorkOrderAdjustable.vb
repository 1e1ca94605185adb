' Defines the WorkOrderAdjustable view as a straight projection of work order main columns.
' GetFields builds the field collection, keyed by Fields member names, and ViewFields caches it in
' m_DbFields, which is declared in the members part of this class. ViewFieldItem and
' CreateViewSelectQueryText both read through that cache, so whichever is used first builds it.
' The SELECT text is produced by walking the cached collection, so the columns appear in the order
' the collection gives them. A single property serves as both ViewName and TableOrViewName, and
' another serves as both ViewFields and DataFields.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View

        Partial Public Class WorkOrderAdjustable
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Marks this view with the "WorkOrder" action class.
            ''' </summary>
            Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                ' A new properties object is built on each call, so anything a caller adds to
                ' ActionClass does not carry over to the next call.
                Dim props As New Meta.DBSchema.MetaSchemaProperties
                With props
                    .ActionClass.Add("WorkOrder")
                End With
                Return props
            End Function

            ''' <summary>
            ''' Every column comes from the work order main table, so no join is needed: the text is
            ''' the select list followed by FROM and that one table.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' woMain supplies the table name written after FROM.
                    Dim woMain As New WorkOrderMain
                    Dim siteDef As New Site
                    Dim bldgDef As New Building

                    Dim sb As New Text.StringBuilder(1500)
                    ' First starts False, so no comma goes before the first column and each later
                    ' column gets one.
                    Dim First As Boolean
                    ' Only the column list and one table are written, with no WHERE, DISTINCT or
                    ' join after them, so every row of the work order main table appears in the
                    ' view.
                    sb.Append("SELECT ")

                    Dim dbf As DBField
                    ' Reading ViewFields here builds the cache if it is still empty, so this
                    ' property can be called before any other member.
                    For Each dbf In ViewFields
                        If First Then sb.Append(",")
                        ' Each field renders itself for the given databaseType. With three fields
                        ' the loop writes f1, then ",f2", then ",f3", giving "SELECT f1,f2,f3".
                        sb.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        First = True
                    Next

                    ' FROM is the same imported helper that WorkOrderActiveWorkCenter uses, and
                    ' the table name is appended straight after it.
                    sb.Append(FROM)
                    sb.Append(woMain.TableName)

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the Fields member name, which is also the column's name in the view.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get

                    ' No table prefix is ever added here, unlike the WorkOrderListViewExpanded Fn,
                    ' which takes IncludeTableInName.
                    Return whichField.ToString
                End Get
            End Property


            ''' <summary>
            ''' One property answers both DataFields and ViewFields, so both interfaces see the same
            ''' cached collection and the same field list.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The collection is built on the first read. Later reads return that same
                    ' collection without calling GetFields again.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Exposes work order main columns: the linked record GUIDs, contact details, category,
            ''' the thirty Order_Trouble_Misc columns, Description and Portal_Request.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' A fresh WorkOrderMain is made on each build, and every DBField added below is
                ' taken from this one instance through its indexer.
                Dim woMain As New WorkOrderMain

                ' Runs on woMain before any of its fields is read, so every field added below is
                ' taken after this call has been applied.
                Utility.UpdateDbFieldsToReferenceCurrentTable(New Unique.Utilities.IClsDataDefinition() {woMain})
                ' Each build starts from a new collection, so a repeated call does not add any key
                ' twice. Assigning m_DbFields here, as well as in ViewFields, leaves the cache set
                ' whichever path runs.
                m_DbFields = New DBFieldCollection()

                ' The second argument is the key the field is stored under. ViewFieldItem looks
                ' fields up by Fields member name, so each key must be the matching member's name.
                ' A new view column needs both a Fields member and a line here.
                m_DbFields.Add(woMain(WorkOrderMain.Fields.GUID), Fields.GUID.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.TCOGuid), Fields.TCOGuid.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.AccountGUID), Fields.AccountGUID.ToString)

                ' Contact_Name, Contact_Phone and WorkOrderCategoryGUID follow the linked GUIDs.
                ' Their Fields members sit in the same relative order, but the key name, not the
                ' position, is what links each pair.
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Contact_Name), Fields.Contact_Name.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Contact_Phone), Fields.Contact_Phone.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.WorkOrderCategoryGUID), Fields.WorkOrderCategoryGUID.ToString)

                ' The thirty misc columns map one to one by number. When editing this block, keep
                ' the table field number and the view member number the same on each line.
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_1), Fields.Order_Trouble_Misc_1.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_2), Fields.Order_Trouble_Misc_2.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_3), Fields.Order_Trouble_Misc_3.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_4), Fields.Order_Trouble_Misc_4.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_5), Fields.Order_Trouble_Misc_5.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_6), Fields.Order_Trouble_Misc_6.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_7), Fields.Order_Trouble_Misc_7.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_8), Fields.Order_Trouble_Misc_8.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_9), Fields.Order_Trouble_Misc_9.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_10), Fields.Order_Trouble_Misc_10.ToString)

                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_11), Fields.Order_Trouble_Misc_11.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_12), Fields.Order_Trouble_Misc_12.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_13), Fields.Order_Trouble_Misc_13.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_14), Fields.Order_Trouble_Misc_14.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_15), Fields.Order_Trouble_Misc_15.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_16), Fields.Order_Trouble_Misc_16.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_17), Fields.Order_Trouble_Misc_17.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_18), Fields.Order_Trouble_Misc_18.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_19), Fields.Order_Trouble_Misc_19.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_20), Fields.Order_Trouble_Misc_20.ToString)

                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_21), Fields.Order_Trouble_Misc_21.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_22), Fields.Order_Trouble_Misc_22.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_23), Fields.Order_Trouble_Misc_23.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_24), Fields.Order_Trouble_Misc_24.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_25), Fields.Order_Trouble_Misc_25.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_26), Fields.Order_Trouble_Misc_26.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_27), Fields.Order_Trouble_Misc_27.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_28), Fields.Order_Trouble_Misc_28.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_29), Fields.Order_Trouble_Misc_29.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Order_Trouble_Misc_30), Fields.Order_Trouble_Misc_30.ToString)



                ' Description and Portal_Request are added after the thirty misc columns, so they
                ' come last in the collection.
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Description), Fields.Description.ToString)
                m_DbFields.Add(woMain(WorkOrderMain.Fields.Portal_Request), Fields.Portal_Request.ToString)


                ' The caller receives the same object that m_DbFields now holds.
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Fills the collection on first use, then looks the field up by its Fields member
            ''' name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' This goes through ViewFields rather than GetFields, so there is one path
                    ' that fills the cache and it is never rebuilt once set.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    ' The key is the enum member's name, which must be exactly the text passed as
                    ' the key in GetFields. For example, Fields.Contact_Phone looks up
                    ' "Contact_Phone".
                    Return m_DbFields.Item(whichField.ToString)

                End Get
            End Property

            ''' <summary>
            ''' One property answers both TableOrViewName and ViewName, so the definition and the
            ''' database view are addressed by the same ViewNameShared constant.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Members are paired with the Add lines in GetFields by name, not by their numeric
            ''' value, so reordering members here does not change the column order.
            ''' </summary>
            Public Enum Fields
                GUID
                SiteGUID
                BuildingGUID
                SwitchGUID
                OrganizationGUID
                SubscriberGUID
                TCOGuid
                CustomerCodeGUID
                AccountGUID
                Contact_Name
                Contact_Phone
                WorkOrderCategoryGUID
                Order_Trouble_Misc_1
                Order_Trouble_Misc_2
                Order_Trouble_Misc_3
                Order_Trouble_Misc_4
                Order_Trouble_Misc_5
                Order_Trouble_Misc_6
                Order_Trouble_Misc_7
                Order_Trouble_Misc_8
                Order_Trouble_Misc_9
                Order_Trouble_Misc_10
                Order_Trouble_Misc_11
                Order_Trouble_Misc_12
                Order_Trouble_Misc_13
                Order_Trouble_Misc_14
                Order_Trouble_Misc_15
                Order_Trouble_Misc_16
                Order_Trouble_Misc_17
                Order_Trouble_Misc_18
                Order_Trouble_Misc_19
                Order_Trouble_Misc_20
                Order_Trouble_Misc_21
                Order_Trouble_Misc_22
                Order_Trouble_Misc_23
                Order_Trouble_Misc_24
                Order_Trouble_Misc_25
                Order_Trouble_Misc_26
                Order_Trouble_Misc_27
                Order_Trouble_Misc_28
                Order_Trouble_Misc_29
                Order_Trouble_Misc_30
                Description
                Portal_Request
                ''' <summary>
                ''' FK_Hidden1 and GeneralTaskGUID have no Add line in GetFields, so the collection
                ''' holds no entry under either name.
                ''' </summary>
                FK_Hidden1
                GeneralTaskGUID
            End Enum
        End Class
    End Class


End Namespace
