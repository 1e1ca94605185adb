' Defines database views over switch data as nested classes of View: member lists for office hunt,
' intercom and call pickup groups, directory lines missing a class code, speed dial group members,
' and switch request parameters. Where a class builds fields, each DBField maps a source table or
' view column to a view alias taken from that class's Fields enum. The collection is cached in
' m_DbFields on the first read of ViewFields. CreateViewSelectQueryText walks that collection to
' emit the SELECT list and then appends the joins, so column order in the query follows the order
' fields are added, not the enum order. ViewFieldItem finds a DBField by the enum member's text,
' which works because each alias is built from that same member's ToString().
Imports Newtonsoft.Json
Imports Unique.CAIRS.Common.Schema.TableValueFunction
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Utilities.DBField.SchemaRelationship
Imports Unique.Utilities.DBField.SchemaRelationshipFilter


Namespace Schema
    Partial Public Class View


#Region " Views "


#Region "Office Hunt Group Member List"
        Partial Public Class OfficeHuntGroupMemberList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Column names of the hunt group member view; ViewFieldItem looks each member up by
            ''' its ToString() text, so renaming a member changes the key it searches for.
            ''' </summary>
            Enum Fields
                GUID
                Office_Hunt_Group_GUID
                Directory_Number
                Button_Number
                Hunt_Group
                Intercom_Address
                Number
                Forward_Number
                Office_Hunt_Name
            End Enum

#Region "DBField functions"

            ''' <summary>
            ''' Returns the table or view name.
            ''' </summary>
            ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Both interface members resolve to the same shared name, so the view is named
                    ' identically whether it is reached as a data definition or as a database
                    ' view.
                    Return ViewNameShared
                End Get
            End Property

#Region "Get Fields"
            ''' <summary>
            ''' Cached field collection; Nothing until ViewFields or ViewFieldItem first runs, after
            ''' which the same instance is returned on every call.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' One cached collection satisfies the field properties of both interfaces, so callers
            ''' through either interface see the same DBField objects.
            ''' </summary>
            ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

#End Region

            ''' <summary>
            ''' Ensures the collection exists before looking up the field whose alias equals the
            ''' enum member's name, e.g. Fields.Button_Number looks up "Button_Number".
            ''' </summary>
            ReadOnly Property ViewFieldItem(WhichField As OfficeHuntGroupMemberList.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(WhichField.ToString())
                End Get
            End Property

#End Region


        End Class
#End Region


#Region "Intercom Group Member"
        Partial Public Class IntercomGroupMemberView
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' One member per column added in GetFields, in the same order; lookups go by name, so
            ''' the order here does not affect the query.
            ''' </summary>
            Enum Fields
                GUID
                IntercomGroupGUID
                Directory_Number
                Button_Number
                Group_Name
                Intercom_Address
            End Enum

#Region "Define Sql Query for selecting data"

            ''' <summary>
            ''' Tags the view with the "Switch" action class; a new MetaSchemaProperties is created
            ''' on each call, so no instance is shared between callers.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim __result As New MetaSchemaProperties()
                __result.ActionClass.Add("Switch")
                Return __result
            End Function

            ''' <summary>
            ''' Builds the SQL body of the view. Each ViewFields entry is rendered by
            ''' BuildFieldAsNameInViewFieldForSqlQuery for the given database type. The FROM clause
            ''' then starts at SetButton and inner-joins PrimaryNumberOnSet, IntercomGroupMember and
            ''' IntercomGroup, so a button appears only if its set has a primary number row and the
            ''' button belongs to an intercom group.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Fresh table descriptors are created only to read their table names and
                    ' column names for the join text.
                    Dim __SetButton As New SetButton
                    Dim __IntercomGroupMember As New IntercomGroupMember
                    Dim __PrimaryNumberOnSet As New PrimaryNumberOnSet
                    Dim __IntercomGroup As New IntercomGroup
                    Dim __Field As DBField
                    Dim addComma As Boolean
                    ' The capacity of 1500 only presizes the buffer; longer text makes it grow.
                    Dim __sql As New Text.StringBuilder(1500)

                    ' DISTINCT collapses rows that are identical across every selected column, so
                    ' repeats produced by the joins appear once.
                    __sql.Append("SELECT DISTINCT ")
                    For Each __Field In ViewFields
                        ' addComma starts False, so the first field gets no leading comma and
                        ' every later one does: three fields give "a,b,c".
                        If (addComma) Then
                            __sql.Append(",")
                        End If
                        __sql.Append(__Field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        addComma = True
                    Next
                    ' Joins each set button to the primary number of its set, matching
                    ' SetButton.SetGUID to PrimaryNumberOnSet.GUID.
                    __sql.Append(FROM & __SetButton.TableName & INNERJOIN & __PrimaryNumberOnSet.ViewName & [ON] & __SetButton.Fn(SetButton.Fields.SetGUID, True))
                    ' The PrimaryNumberOnSet column is written as the view name, a dot and the
                    ' enum text, rather than through an Fn helper.
                    __sql.Append(EQUAL & __PrimaryNumberOnSet.ViewName & "." & PrimaryNumberOnSet.Fields.GUID.ToString() & INNERJOIN & __IntercomGroupMember.TableName)
                    ' Links each button to its intercom membership through SetButtonGUID; buttons
                    ' with no membership row drop out at this join.
                    __sql.Append([ON] & __SetButton.Fn(SetButton.Fields.GUID, True) & EQUAL & __IntercomGroupMember.Fn(IntercomGroupMember.Fields.SetButtonGUID, True))
                    ' This append ends with EQUAL and the right-hand column follows in the next
                    ' append, so the two statements must stay together and in this order.
                    __sql.Append(INNERJOIN & __IntercomGroup.TableName & [ON] & __IntercomGroupMember.Fn(IntercomGroupMember.Fields.IntercomGroupGUID, True) & EQUAL)
                    __sql.Append(__IntercomGroup.Fn(IntercomGroup.Fields.GUID, True))

                    Return __sql.ToString()
                End Get
            End Property
#End Region

#Region "DBField functions"
            ReadOnly Property Fn(whichField As IntercomGroupMemberView.Fields) As String
                Get
                    Return whichField.ToString()
                End Get
            End Property


            ''' <summary>
            ''' Returns the table or view name.
            ''' </summary>
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


#Region "Get Fields"
            Private m_DbFields As DBFieldCollection
            ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' GetFields also assigns m_DbFields itself, so this assignment stores the same
                    ' object again.
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection
                Dim __setButton As New SetButton
                Dim __IntercomGroupMember As New IntercomGroupMember
                Dim __PrimaryNumberOnSet As New PrimaryNumberOnSet
                Dim __IntercomGroup As New IntercomGroup
                ' The new collection is stored in m_DbFields as well as returned, so the cache is
                ' set even before ViewFields assigns the result.
                m_DbFields = New DBFieldCollection

                ' Each DBField takes the source table or view name, the source column, the alias
                ' used in the view and the .NET type of the value; the alias is the view's own
                ' enum text, which ViewFieldItem later matches.
                m_DbFields.Add(New DBField(__IntercomGroupMember.TableName, __IntercomGroupMember.Fn(IntercomGroupMember.Fields.GUID, False), IntercomGroupMemberView.Fields.GUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(__IntercomGroupMember.TableName, __IntercomGroupMember.Fn(IntercomGroupMember.Fields.IntercomGroupGUID, False), IntercomGroupMemberView.Fields.IntercomGroupGUID.ToString(), GetType(Guid)))

                ' Directory_Number is read from the PrimaryNumberOnSet view rather than a table,
                ' and its source column name is the enum text itself.
                m_DbFields.Add(New DBField(__PrimaryNumberOnSet.ViewName, PrimaryNumberOnSet.Fields.Directory_Number.ToString(), IntercomGroupMemberView.Fields.Directory_Number.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(__setButton.TableName, __setButton.Fn(SetButton.Fields.Button_Number, False), IntercomGroupMemberView.Fields.Button_Number.ToString(), GetType(Integer)))
                ' Group_Name is filled from the group's Intercom_Name column, so only the alias
                ' differs from the source.
                m_DbFields.Add(New DBField(__IntercomGroup.TableName, __IntercomGroup.Fn(IntercomGroup.Fields.Intercom_Name, False), IntercomGroupMemberView.Fields.Group_Name.ToString(), GetType(Integer)))

                m_DbFields.Add(New DBField(__IntercomGroupMember.TableName, __IntercomGroupMember.Fn(IntercomGroupMember.Fields.Intercom_Address, False), IntercomGroupMemberView.Fields.Intercom_Address.ToString(), GetType(String)))

                Return m_DbFields
            End Function
#End Region

            ''' <summary>
            ''' Builds the collection on demand, then searches it by the enum member's name.
            ''' </summary>
            ReadOnly Property ViewFieldItem(WhichField As IntercomGroupMemberView.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(WhichField.ToString())
                End Get
            End Property

#End Region

        End Class
#End Region


#Region "Call Pick Up Group Member"
        Partial Public Class CallPickUpGroupMemberView
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' The member is spelled CallPickupGroupGUID here while the member table field is
            ''' CallPickUpGroupGUID; the alias comes from this enum, so ViewFieldItem lookups go by
            ''' this spelling.
            ''' </summary>
            Enum Fields
                GUID
                CallPickupGroupGUID
                Directory_Number
                Button_Number
                Group_Name
                CPU_Options
            End Enum

#Region "Define Sql Query for selecting data"

            ''' <summary>
            ''' Tags the view with the "Switch" action class, like the intercom view.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim __result As New MetaSchemaProperties()
                __result.ActionClass.Add("Switch")
                Return __result
            End Function

            ''' <summary>
            ''' Same shape as the intercom view: SetButton joined to PrimaryNumberOnSet by set GUID,
            ''' to CallPickUpGroupMember by button GUID and to CallPickUpGroup by group GUID, with
            ''' DISTINCT over the selected columns.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim __SetButton As New SetButton
                    Dim __CallPickUpGroupMember As New CallPickUpGroupMember
                    Dim __PrimaryNumberOnSet As New PrimaryNumberOnSet
                    Dim __CallPickUpGroup As New CallPickUpGroup

                    Dim __Field As DBField
                    Dim addComma As Boolean
                    Dim __sql As New Text.StringBuilder(1500)

                    ' With DISTINCT, two joined rows with the same six column values give one
                    ' result row.
                    __sql.Append("SELECT DISTINCT ")
                    For Each __Field In ViewFields
                        If (addComma) Then
                            __sql.Append(",")
                        End If
                        __sql.Append(__Field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        addComma = True
                    Next
                    ' A button with no primary number row for its set is excluded by this inner
                    ' join before any group is considered.
                    __sql.Append(FROM & __SetButton.TableName & INNERJOIN & __PrimaryNumberOnSet.ViewName & [ON] & __SetButton.Fn(SetButton.Fields.SetGUID, True))
                    __sql.Append(EQUAL & __PrimaryNumberOnSet.ViewName & "." & PrimaryNumberOnSet.Fields.GUID.ToString() & INNERJOIN & __CallPickUpGroupMember.TableName)
                    __sql.Append([ON] & __SetButton.Fn(SetButton.Fields.GUID, True) & EQUAL & __CallPickUpGroupMember.Fn(CallPickUpGroupMember.Fields.SetButtonGUID, True))
                    ' As in the intercom view, EQUAL closes this append and the group GUID on the
                    ' next line completes the condition.
                    __sql.Append(INNERJOIN & __CallPickUpGroup.TableName & [ON] & __CallPickUpGroupMember.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID, True) & EQUAL)
                    __sql.Append(__CallPickUpGroup.Fn(CallPickUpGroup.Fields.GUID, True))

                    Return __sql.ToString()
                End Get
            End Property
#End Region

#Region "DBField functions"
            ''' <summary>
            ''' Returns only the bare enum name with no view or table prefix, e.g.
            ''' Fields.CPU_Options gives "CPU_Options".
            ''' </summary>
            ReadOnly Property Fn(whichField As CallPickUpGroupMemberView.Fields) As String
                Get
                    Return whichField.ToString()
                End Get
            End Property


            ''' <summary>
            ''' Returns the table or view name.
            ''' </summary>
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


#Region "Get Fields"
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' The first read calls GetFields; later reads return the cached collection without
            ''' rebuilding it.
            ''' </summary>
            ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection
                Dim __setButton As New SetButton
                Dim __CallPickUpGroupMember As New CallPickUpGroupMember
                Dim __PrimaryNumberOnSet As New PrimaryNumberOnSet
                Dim __CallPickUpGroup As New CallPickUpGroup
                ' Starts a new collection; the six adds below match the six enum members one to
                ' one.
                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(__CallPickUpGroupMember.TableName, __CallPickUpGroupMember.Fn(CallPickUpGroupMember.Fields.GUID, False), CallPickUpGroupMemberView.Fields.GUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(__CallPickUpGroupMember.TableName, __CallPickUpGroupMember.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID, False), CallPickUpGroupMemberView.Fields.CallPickupGroupGUID.ToString(), GetType(Guid)))

                m_DbFields.Add(New DBField(__PrimaryNumberOnSet.ViewName, PrimaryNumberOnSet.Fields.Directory_Number.ToString(), CallPickUpGroupMemberView.Fields.Directory_Number.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(__setButton.TableName, __setButton.Fn(SetButton.Fields.Button_Number, False), CallPickUpGroupMemberView.Fields.Button_Number.ToString(), GetType(Integer)))
                ' Group_Name is taken from Call_Pickup_Name on the group table.
                m_DbFields.Add(New DBField(__CallPickUpGroup.TableName, __CallPickUpGroup.Fn(CallPickUpGroup.Fields.Call_Pickup_Name, False), CallPickUpGroupMemberView.Fields.Group_Name.ToString(), GetType(Integer)))
                ' CPU_Options is read from the member row, so each membership carries its own
                ' options value.
                m_DbFields.Add(New DBField(__CallPickUpGroupMember.TableName, __CallPickUpGroupMember.Fn(CallPickUpGroupMember.Fields.CPU_Options, False), CallPickUpGroupMemberView.Fields.CPU_Options.ToString(), GetType(String)))

                Return m_DbFields
            End Function
#End Region

            ''' <summary>
            ''' Builds the collection on demand, then looks up the field whose alias matches the
            ''' enum text.
            ''' </summary>
            ReadOnly Property ViewFieldItem(WhichField As CallPickUpGroupMemberView.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(WhichField.ToString())
                End Get
            End Property

#End Region

        End Class
#End Region


#Region "Line Class Code Fix"
        Partial Public Class LineClassCodeFix
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Directory_Number comes from NumberPlanListing and Button_Number from SetButton; both
            ''' class GUIDs come from DirectoryLineProperties.
            ''' </summary>
            Enum Fields
                GUID '' Directory Line Properties Table
                SwitchGUID 'NumberPlanListingTable
                ClassOfServiceGUID
                ClassOfRestrictionGUID
                Directory_Number
                Button_Number
            End Enum

#Region "Define Sql Query for selecting data"

            ''' <summary>
            ''' Tags the view with the "Switch" action class.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim __result As New MetaSchemaProperties()
                __result.ActionClass.Add("Switch")
                Return __result
            End Function

            ''' <summary>
            ''' Selects directory lines whose properties lack a class of service or a class of
            ''' restriction, limited to low button numbers. DirectoryLine drives the FROM clause,
            ''' but none of its own columns are selected; it only links the properties, the set
            ''' button and the number plan listing.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim __DirectoryLine As New DirectoryLine
                    Dim __DirectoryLineProperties As New DirectoryLineProperties
                    Dim __SetButton As New SetButton
                    Dim __NumberPlanListing As New NumberPlanListing

                    Dim __Field As DBField
                    Dim addComma As Boolean
                    Dim __sql As New Text.StringBuilder(1500)

                    ' Unlike the group member views there is no DISTINCT, so each qualifying
                    ' DirectoryLine row yields one result row.
                    __sql.Append("SELECT ")
                    For Each __Field In ViewFields
                        If (addComma) Then
                            __sql.Append(",")
                        End If
                        __sql.Append(__Field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        addComma = True
                    Next
                    __sql.Append(FROM)
                    __sql.Append(__DirectoryLine.TableName)
                    __sql.Append(INNERJOIN)
                    __sql.Append(__DirectoryLineProperties.TableName)
                    __sql.Append([ON])
                    ' DirectoryLine.DirLinePropsGUID is matched to the properties GUID, so lines
                    ' without a properties row are dropped.
                    __sql.Append(__DirectoryLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))
                    __sql.Append("=")
                    __sql.Append(__DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.GUID, True))
                    __sql.Append(INNERJOIN)
                    __sql.Append(__SetButton.TableName)
                    __sql.Append([ON])
                    __sql.Append(__DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                    __sql.Append("=")
                    __sql.Append(__SetButton.Fn(SetButton.Fields.GUID, True))
                    __sql.Append(INNERJOIN)
                    __sql.Append(__NumberPlanListing.TableName)
                    __sql.Append([ON])
                    ' The number plan listing supplies both SwitchGUID and Directory_Number for
                    ' the line.
                    __sql.Append(__DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
                    __sql.Append("=")
                    __sql.Append(__NumberPlanListing.Fn(NumberPlanListing.Fields.GUID, True))
                    ' SQL evaluates AND before OR, so the filter reads (ClassOfServiceGUID IS NULL
                    ' AND Button_Number < '2') OR (ClassOfRestrictionGUID IS NULL AND
                    ' Button_Number < '2'). The button test is repeated so it applies in both
                    ' branches: a line with a class of service but no class of restriction is
                    ' selected on button 1 and not on button 3. Dropping either copy would let
                    ' higher buttons through that branch.
                    __sql.Append(WHERE)
                    __sql.Append(__DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID, True))
                    __sql.Append(" IS NULL AND ")
                    __sql.Append(__SetButton.Fn(SetButton.Fields.Button_Number, True))
                    __sql.Append(" < '2' OR ")
                    __sql.Append(__DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID, True))
                    __sql.Append(" IS NULL AND ")
                    __sql.Append(__SetButton.Fn(SetButton.Fields.Button_Number, True))
                    __sql.Append(" < '2'")

                    Return __sql.ToString()
                End Get
            End Property
#End Region

#Region "DBField functions"
            ''' <summary>
            ''' Returns the bare enum name, e.g. Fields.SwitchGUID gives "SwitchGUID".
            ''' </summary>
            ReadOnly Property Fn(whichField As LineClassCodeFix.Fields) As String
                Get
                    Return whichField.ToString()
                End Get
            End Property


            ''' <summary>
            ''' Returns the table or view name.
            ''' </summary>
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


#Region "Get Fields"
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' The first read calls GetFields; later reads return the cached collection without
            ''' rebuilding it.
            ''' </summary>
            ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Only three descriptors are created because DirectoryLine contributes no selected
            ''' column.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim __DirectoryLineProperties As New DirectoryLineProperties
                Dim __setButton As New SetButton
                Dim __NumberPlanListing As New NumberPlanListing
                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(__DirectoryLineProperties.TableName, __DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.GUID, False), LineClassCodeFix.Fields.GUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(__NumberPlanListing.TableName, __NumberPlanListing.Fn(NumberPlanListing.Fields.SwitchGUID, False), LineClassCodeFix.Fields.SwitchGUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(__DirectoryLineProperties.TableName, __DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID, False), LineClassCodeFix.Fields.ClassOfServiceGUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(__DirectoryLineProperties.TableName, __DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID, False), LineClassCodeFix.Fields.ClassOfRestrictionGUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(__NumberPlanListing.TableName, __NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number, False), LineClassCodeFix.Fields.Directory_Number.ToString(), GetType(String)))
                ' Button_Number is typed Byte in this view, while the group member views type the
                ' same source column as Integer.
                m_DbFields.Add(New DBField(__setButton.TableName, __setButton.Fn(SetButton.Fields.Button_Number, False), LineClassCodeFix.Fields.Button_Number.ToString(), GetType(Byte)))

                Return m_DbFields
            End Function
#End Region

            ''' <summary>
            ''' Builds the collection on demand, then looks up the field whose alias matches the
            ''' enum text.
            ''' </summary>
            ReadOnly Property ViewFieldItem(WhichField As LineClassCodeFix.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(WhichField.ToString())
                End Get
            End Property

#End Region

        End Class
#End Region


#Region "View Switch Speed Dial Group View"
        Partial Public Class SwitchSpeedDialGroupView
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Begin_Range and End_Range come from the speed dial group; the members after the
            ''' blank line come from the group member row, as does the group GUID.
            ''' </summary>
            Enum Fields
                SwitchSpeedDialGroupGUID ' ALWAYS USED => use descriptive name 
                DescriptionSpeedDialGroup
                Begin_Range
                End_Range

                GUID
                Position
                Number
                Name
            End Enum

#Region "Define  Database Creation Query"
            ''' <summary>
            ''' Unlike the other views, fields are gathered in a local collection and cached only
            ''' when ViewFields assigns the result, so calling this directly leaves m_DbFields
            ''' unchanged.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim __SwitchSpeedDialGroup As New SwitchSpeedDialGroup
                Dim __SwitchSpeedDialGroupMember As New SwitchSpeedDialGroupMember
                Dim __viewFields As New DBFieldCollection

                ' The group GUID column carries the relationship from
                ' SwitchSpeedDialGroup.GUIDRelationship(Nothing) and is given a
                ' SwitchSpeedDialGroupDropDownManager; it is added first, so it leads the SELECT
                ' list.
                Dim __relationshipField As New DBField(__SwitchSpeedDialGroupMember.TableName, __SwitchSpeedDialGroupMember.Fn(SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID, False), SwitchSpeedDialGroupView.Fields.SwitchSpeedDialGroupGUID.ToString(), GetType(Guid), SwitchSpeedDialGroup.GUIDRelationship(Nothing))
                __relationshipField.DropdownManager = New SwitchSpeedDialGroupMember.SwitchSpeedDialGroupDropDownManager()
                __viewFields.Add(__relationshipField)

                'Switch Speed Dial Group
                __viewFields.Add(New DBField(__SwitchSpeedDialGroup.TableName, __SwitchSpeedDialGroup.Fn(SwitchSpeedDialGroup.Fields.Begin_Range, False), SwitchSpeedDialGroupView.Fields.Begin_Range.ToString(), GetType(String)))
                __viewFields.Add(New DBField(__SwitchSpeedDialGroup.TableName, __SwitchSpeedDialGroup.Fn(SwitchSpeedDialGroup.Fields.End_Range, False), SwitchSpeedDialGroupView.Fields.End_Range.ToString(), GetType(String)))

                'Switch Speed Dial Group Member
                __viewFields.Add(New DBField(__SwitchSpeedDialGroupMember.TableName, __SwitchSpeedDialGroupMember.Fn(SwitchSpeedDialGroupMember.Fields.GUID, False), SwitchSpeedDialGroupView.Fields.GUID.ToString(), GetType(Guid)))
                __viewFields.Add(New DBField(__SwitchSpeedDialGroupMember.TableName, __SwitchSpeedDialGroupMember.Fn(SwitchSpeedDialGroupMember.Fields.Position, False), SwitchSpeedDialGroupView.Fields.Position.ToString(), GetType(Byte)))
                __viewFields.Add(New DBField(__SwitchSpeedDialGroupMember.TableName, __SwitchSpeedDialGroupMember.Fn(SwitchSpeedDialGroupMember.Fields.Number, False), SwitchSpeedDialGroupView.Fields.Number.ToString(), GetType(String)))
                __viewFields.Add(New DBField(__SwitchSpeedDialGroupMember.TableName, __SwitchSpeedDialGroupMember.Fn(SwitchSpeedDialGroupMember.Fields.Name, False), SwitchSpeedDialGroupView.Fields.Name.ToString(), GetType(String)))

                Return __viewFields
            End Function

#End Region


#Region "Define Sql Query for selecting data"

            ''' <summary>
            ''' Tags the view with the "Switch" action class.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim __result As New MetaSchemaProperties()
                __result.ActionClass.Add("Switch")
                Return __result
            End Function

            ''' <summary>
            ''' Uses the shared CreateSelectClause helper for the column list instead of the manual
            ''' comma loop, then joins each group to its members on the group GUID. As an inner
            ''' join, a group with no members returns no rows.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim __SwitchSpeedDialGroup As New SwitchSpeedDialGroup
                    Dim __SwitchSpeedDialGroupMember As New SwitchSpeedDialGroupMember
                    Dim __sql As New Text.StringBuilder(1024)
                    ' The select clause is rendered for the given database type from the same
                    ' cached ViewFields that ViewFieldItem searches.
                    __sql.Append(CreateSelectClause(ViewFields, databaseType))
                    __sql.Append(FROM)
                    __sql.Append(__SwitchSpeedDialGroup.TableName)
                    __sql.Append(INNERJOIN)
                    __sql.Append(__SwitchSpeedDialGroupMember.TableName)
                    __sql.Append([ON])
                    __sql.Append(__SwitchSpeedDialGroup.Fn(SwitchSpeedDialGroup.Fields.GUID, True))
                    __sql.Append("=")
                    __sql.Append(__SwitchSpeedDialGroupMember.Fn(SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID, True))

                    Return __sql.ToString()
                End Get
            End Property
#End Region

#Region "DBField functions"
            ''' <summary>
            ''' With includeViewName True the name gets the fixed prefix
            ''' "SwitchSpeedDialGroupView.", e.g. Fields.Position gives
            ''' "SwitchSpeedDialGroupView.Position"; with the default False it is just "Position".
            ''' The prefix is literal text, not the value of ViewName.
            ''' </summary>
            ReadOnly Property Fn(whichField As SwitchSpeedDialGroupView.Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If (includeViewName) Then
                        Return $"SwitchSpeedDialGroupView.{whichField.ToString()}"
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property


#Region "Get Fields"
            ''' <summary>
            ''' Filled only through ViewFields, because GetFields in this class does not assign it.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
#End Region

            ''' <summary>
            ''' Builds the collection on demand, then looks up the field whose alias matches the
            ''' enum text.
            ''' </summary>
            ReadOnly Property ViewFieldItem(WhichField As SwitchSpeedDialGroupView.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(WhichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Returns the table or view name.
            ''' </summary>
            ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Both interface names resolve to the same shared view name.
                    Return ViewNameShared
                End Get
            End Property
#End Region

        End Class
#End Region


#Region "Switch Request Parameter Detailed View"
        Partial Public Class SwitchRequestParameterDetailed
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Enum Fields
                SwitchRequestGUID ' ALWAYS USED => use descriptive name 
                ParamGUID
                Value
                SwitchName
                RequestGUID
                Parameter_Name
                Parameter_Value
                SortOrder
            End Enum

#Region "Define  Database Creation Query"

            ''' <summary>
            ''' Tags this view with the "Switch" action class, as every other view here that defines
            ''' GetMetaProperties does.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim __result As New MetaSchemaProperties()
                __result.ActionClass.Add("Switch")
                Return __result
            End Function

#End Region

        End Class
#End Region


#End Region

    End Class

End Namespace
