' Two display classes each turn a display key into the display item that builds its table: one
' over subscriber-and-group rows, one over group-and-parent-group rows. A caller passes a full key
' such as WorkTicketGroupAssoc.List to GetDisplayItemClass. That returns a new DisplayList or
' DisplayInsertUpdate, or defers to DisplayClassBase for any other key. Each item's FillClass
' copies a fixed pair of fields from the source table into a fresh table. It then calls
' CreateColumnsForDisplay and SetDataTable, in that order.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

    Partial Public Class Keys

        Partial Public Class WorkTicketGroupAllowedUsers
            Inherits DisplayClassBase

            ''' <summary>
            ''' Friend, so only this assembly sees it; it is both the prefix of the two key
            ''' constants below and the value behind DisplayClassName and FriendlyName, so renaming
            ''' it changes every key this class answers to.
            ''' </summary>
            Friend Const ClassName As String = "WorkTicketGroupAllowedUsers"

            ''' <summary>
            ''' Written out by hand but equal to the Keys.Delimiter and ItemNames.List form:
            ''' "WorkTicketGroupAllowedUsers" &amp; ".List" gives
            ''' "WorkTicketGroupAllowedUsers.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Leaves the schema to the base class default for whichever key is passed; no key gets
            ''' special schema handling here.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Falls back on the class name, so the name shown is "WorkTicketGroupAllowedUsers"
            ''' exactly as written, with no spaces added.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a new item on each call, so two requests for the same key share no state;
            ''' the key must match the full constant, class prefix included, to be caught here.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
                Select Case displayKey

                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Any other key, including the bare item name "List" without the class prefix,
                ' goes to DisplayClassBase.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function


            ' DisplayList and DisplayInsertUpdate of WorkTicketGroupAllowedUsers: a second copy, in an older FillClass/IDisplayItem design that no base class declares, of the classes built from Keys.WorkTicketGroupAllowedUsers.vb; one copy is built.
#If OLDER_FILLCLASS_DESIGN Then
            Public Class DisplayList
                Inherits DisplayItemBase
                Implements IDisplayItem


                ''' <summary>
                ''' Builds and publishes a fresh table; an empty source still goes through both
                ''' schema steps and publishes a table with no rows.
                ''' </summary>
                Public Overrides Sub FillClass(displayTable As System.Data.DataTable) Implements IDisplayItem.FillClass

                    Dim fillDisplayTable As New DataTable
                    FillDisplayTableSchema(fillDisplayTable)
                    Dim displayRow As DataRow

                    ' NewRow shapes each row after the table's columns, so the fields must be
                    ' added before the loop for ApplyToDisplayRow to have a column to write to.
                    AddFieldToSchema(Schema.WorkTicketAllowedUser.Fields.SubscriberName, displayTable, fillDisplayTable)
                    AddFieldToSchema(Schema.WorkTicketAllowedUser.Fields.GroupName, displayTable, fillDisplayTable)




                    ' One display row per source row, in source order; no other source column is
                    ' copied in this loop.
                    For Each dRow As DataRow In displayTable.Rows

                        displayRow = fillDisplayTable.NewRow

                        ApplyToDisplayRow(Schema.WorkTicketAllowedUser.Fields.SubscriberName, dRow, displayRow)
                        ApplyToDisplayRow(Schema.WorkTicketAllowedUser.Fields.GroupName, dRow, displayRow)

                        fillDisplayTable.Rows.Add(displayRow)
                    Next


                    ' MyClass calls the versions this class sees, even if a subclass overrides
                    ' them; the columns are set up for display before SetDataTable takes the
                    ' table.
                    MyClass.CreateColumnsForDisplay(fillDisplayTable)
                    MyClass.SetDataTable(fillDisplayTable)

                End Sub

                ''' <summary>
                ''' A new schema object on every read, so each caller gets its own instance.
                ''' </summary>
                Public Overrides ReadOnly Property SchemaTemplate As Unique.Utilities.IClsDataDefinition Implements IDisplayItem.SchemaTemplate
                    Get
                        Return New Unique.CAIRS.Common.Schema.WorkTicketAllowedUser
                    End Get
                End Property

                ''' <summary>
                ''' The getter always gives the fixed caption and the setter discards what it is
                ''' given, so assigning Title changes nothing.
                ''' </summary>
                Public Overrides Property Title As String Implements IDisplayItem.Title
                    Get
                        Return "Users"
                    End Get
                    Set(value As String)

                    End Set
                End Property

            End Class

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase
                Implements IDisplayItem
                ''' <summary>
                ''' The same steps as DisplayList, but it carries the two GUID fields, so its table
                ''' holds keys where the list holds names.
                ''' </summary>
                Public Overrides Sub FillClass(displayTable As DataTable) Implements IDisplayItem.FillClass
                    Dim fillDisplayTable As New DataTable
                    FillDisplayTableSchema(fillDisplayTable)
                    Dim displayRow As DataRow
                    Me.AddFieldToSchema(Schema.WorkTicketAllowedUser.Fields.Subscriber_GUID, displayTable, fillDisplayTable)
                    Me.AddFieldToSchema(Schema.WorkTicketAllowedUser.Fields.Group_GUID, displayTable, fillDisplayTable)


                    For Each dRow As DataRow In displayTable.Rows
                        displayRow = fillDisplayTable.NewRow
                        ApplyToDisplayRow(Schema.WorkTicketAllowedUser.Fields.Subscriber_GUID, dRow, displayRow)
                        ApplyToDisplayRow(Schema.WorkTicketAllowedUser.Fields.Group_GUID, dRow, displayRow)
                        fillDisplayTable.Rows.Add(displayRow)
                    Next

                    MyClass.CreateColumnsForDisplay(fillDisplayTable)
                    MyClass.SetDataTable(fillDisplayTable)
                End Sub


                Public Overrides ReadOnly Property SchemaTemplate As Unique.Utilities.IClsDataDefinition Implements IDisplayItem.SchemaTemplate
                    Get
                        Return New Unique.CAIRS.Common.Schema.WorkTicketAllowedUser
                    End Get
                End Property

                Public Overrides Property Title As String Implements IDisplayItem.Title
                    Get
                        Return "Group User"
                    End Get
                    Set(value As String)

                    End Set
                End Property

            End Class
#End If
        End Class

        Public Class WorkTicketGroupAssoc
            Inherits DisplayClassBase

            ''' <summary>
            ''' Plays the same part as WorkTicketGroupAllowedUsers.ClassName, so the keys here read
            ''' "WorkTicketGroupAssoc.List" and "WorkTicketGroupAssoc.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "WorkTicketGroupAssoc"

            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same dispatch as in WorkTicketGroupAllowedUsers, but with this class's own key
            ''' constants, so the two classes never answer each other's keys.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
                Select Case displayKey

                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function


            ' DisplayList and DisplayInsertUpdate of WorkTicketGroupAssoc: a second copy, in an older FillClass/IDisplayItem design that no base class declares, of the classes built from Display.Keys.WorkTicketGroupAssoc.vb; one copy is built.
#If OLDER_FILLCLASS_DESIGN Then
            Public Class DisplayList
                Inherits DisplayItemBase
                Implements IDisplayItem


                ''' <summary>
                ''' Copies GroupName and ParentGroupName for each source row, in the same order of
                ''' steps as the allowed-users list: add columns, fill rows, publish.
                ''' </summary>
                Public Overrides Sub FillClass(displayTable As System.Data.DataTable) Implements IDisplayItem.FillClass

                    Dim fillDisplayTable As New DataTable
                    FillDisplayTableSchema(fillDisplayTable)
                    Dim displayRow As DataRow

                    AddFieldToSchema(Schema.WorkTicketGroupAssoc.Fields.GroupName, displayTable, fillDisplayTable)
                    AddFieldToSchema(Schema.WorkTicketGroupAssoc.Fields.ParentGroupName, displayTable, fillDisplayTable)

                    For Each dRow As DataRow In displayTable.Rows

                        displayRow = fillDisplayTable.NewRow

                        ApplyToDisplayRow(Schema.WorkTicketGroupAssoc.Fields.GroupName, dRow, displayRow)
                        ApplyToDisplayRow(Schema.WorkTicketGroupAssoc.Fields.ParentGroupName, dRow, displayRow)

                        fillDisplayTable.Rows.Add(displayRow)
                    Next


                    MyClass.CreateColumnsForDisplay(fillDisplayTable)
                    MyClass.SetDataTable(fillDisplayTable)

                End Sub

                ''' <summary>
                ''' Both items of this class build on the WorkTicketGroupAssoc schema, unlike the
                ''' allowed-users items, which use WorkTicketAllowedUser.
                ''' </summary>
                Public Overrides ReadOnly Property SchemaTemplate As Unique.Utilities.IClsDataDefinition Implements IDisplayItem.SchemaTemplate
                    Get
                        Return New Unique.CAIRS.Common.Schema.WorkTicketGroupAssoc
                    End Get
                End Property

                Public Overrides Property Title As String Implements IDisplayItem.Title
                    Get
                        Return "Owner Assignments"
                    End Get
                    Set(value As String)

                    End Set
                End Property

            End Class

            Public Class DisplayInsertUpdate
                Inherits DisplayItemBase
                Implements IDisplayItem

                ''' <summary>
                ''' The editing counterpart of the list: Group_GUID and Parent_Group_GUID take the
                ''' place of the names, in the same order of steps.
                ''' </summary>
                Public Overrides Sub FillClass(displayTable As DataTable) Implements IDisplayItem.FillClass
                    Dim fillDisplayTable As New DataTable
                    FillDisplayTableSchema(fillDisplayTable)
                    Dim displayRow As DataRow

                    Me.AddFieldToSchema(Schema.WorkTicketGroupAssoc.Fields.Group_GUID, displayTable, fillDisplayTable)
                    Me.AddFieldToSchema(Schema.WorkTicketGroupAssoc.Fields.Parent_Group_GUID, displayTable, fillDisplayTable)


                    For Each dRow As DataRow In displayTable.Rows
                        displayRow = fillDisplayTable.NewRow
                        ApplyToDisplayRow(Schema.WorkTicketGroupAssoc.Fields.Group_GUID, dRow, displayRow)
                        ApplyToDisplayRow(Schema.WorkTicketGroupAssoc.Fields.Parent_Group_GUID, dRow, displayRow)
                        fillDisplayTable.Rows.Add(displayRow)
                    Next



                    ' As in the list, the table is prepared for display before SetDataTable is
                    ' handed it.
                    MyClass.CreateColumnsForDisplay(fillDisplayTable)
                    MyClass.SetDataTable(fillDisplayTable)
                End Sub


                Public Overrides ReadOnly Property SchemaTemplate As Unique.Utilities.IClsDataDefinition Implements IDisplayItem.SchemaTemplate
                    Get
                        Return New Unique.CAIRS.Common.Schema.WorkTicketGroupAssoc
                    End Get
                End Property

                ''' <summary>
                ''' Fixed caption; anything assigned is ignored, as with the other Title properties
                ''' here.
                ''' </summary>
                Public Overrides Property Title As String Implements IDisplayItem.Title
                    Get
                        Return "Assigned Parent Owner"
                    End Get
                    Set(value As String)

                    End Set
                End Property

            End Class
#End If
        End Class

        Private Enum TerminalPathListType As Integer
            ByFrame = 0
            ByTerminal = 1
            ByPath = 2
        End Enum

    End Class

End Namespace
