' Four nested view definitions describe phone book lookup views, each giving a fixed list of view
' columns and the SQL that selects them. Three of them, for directory lines, AS5300 phones and
' Cisco phones, map columns from their own source tables onto the same column names
' (Directory_Number, Personnel, Room, Set_Misc_1 and so on), which lets callers treat their rows
' alike. In each of these, ViewFields builds the field collection once into m_DbFields.
' CreateViewSelectQueryText turns that collection into the SELECT clause through
' View.CreateSelectClause, then appends a FROM clause joining the source tables. The fourth class
' contributes only meta properties and the SitePath view it depends on.
Imports System.Text
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Schema.TableInfo
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View

        Partial Public Class DirectoryLinePhoneBookLookup
            Implements IClsDatabaseView

            ''' <summary>
            ''' Builds the view columns from DirectoryLine, SetMain, NumberPlanListing and
            ''' CrossConnect through a QuerySchema. Each Add pairs a source column with the name of
            ''' the matching Fields member, and that name is later used by ViewFieldItem to find the
            ''' field.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New QuerySchema
                Dim retval As New DBFieldCollection
                ' The row key is the directory line's GUID, not the set's. Because a set can reach
                ' several directory lines through its buttons, one set can produce several rows.
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.GUID), Fields.GUID.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                ' The directory number is taken from the number plan listing joined on the line's
                ' NumberPlanListingGUID, not from DirectoryLine itself.
                retval.Add(sch.NumberPlanListing(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Alt_Number), Fields.Alt_Number.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Job_Description), Fields.Job_Description.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Personnel), Fields.Personnel.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Office_Symbol), Fields.Office_Symbol.ToString)
                ' Building and room come from CrossConnect, which is reached only through left
                ' outer joins. They are null when the set has no assignment or the assignment has
                ' no cross-connect.
                retval.Add(sch.CrossConnect(CrossConnect.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
                retval.Add(sch.CrossConnect(CrossConnect.Fields.Room), Fields.Room.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Key_Word), Fields.Key_Word.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Publishing), Fields.Publishing.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Contact_Phone_Number), Fields.Contact_Phone_Number.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_1), Fields.Directory_Misc_1.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_2), Fields.Directory_Misc_2.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_3), Fields.Directory_Misc_3.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_4), Fields.Directory_Misc_4.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_5), Fields.Directory_Misc_5.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_6), Fields.Directory_Misc_6.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_7), Fields.Directory_Misc_7.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_8), Fields.Directory_Misc_8.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_9), Fields.Directory_Misc_9.ToString)
                retval.Add(sch.DirectoryLine(DirectoryLine.Fields.Directory_Misc_10), Fields.Directory_Misc_10.ToString)
                ' All twenty Set_Misc columns come from SetMain here. The AS5300 and Cisco lookups
                ' fill only Set_Misc_1 to Set_Misc_5, from their own tables.
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_1), Fields.Set_Misc_1.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_2), Fields.Set_Misc_2.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_3), Fields.Set_Misc_3.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_4), Fields.Set_Misc_4.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_5), Fields.Set_Misc_5.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_6), Fields.Set_Misc_6.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_7), Fields.Set_Misc_7.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_8), Fields.Set_Misc_8.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_9), Fields.Set_Misc_9.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_10), Fields.Set_Misc_10.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_11), Fields.Set_Misc_11.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_12), Fields.Set_Misc_12.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_13), Fields.Set_Misc_13.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_14), Fields.Set_Misc_14.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_15), Fields.Set_Misc_15.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_16), Fields.Set_Misc_16.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_17), Fields.Set_Misc_17.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_18), Fields.Set_Misc_18.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_19), Fields.Set_Misc_19.ToString)
                retval.Add(sch.SetMain(SetMain.Fields.Set_Misc_20), Fields.Set_Misc_20.ToString)
                Return retval
            End Function

            ''' <summary>
            ''' Writes the SELECT clause from ViewFields, so the column list always matches
            ''' GetFields. It then appends FROM and lets DAOSqlJoin write the joins into the same
            ''' StringBuilder.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New QuerySchema
                    Dim sb As New StringBuilder(1024)
                    sb.Append(View.CreateSelectClause(ViewFields, databaseType))

                    sb.Append(FROM)
                    ' Join order matters: the later left outer joins refer to SetMain and
                    ' Assignment, so those tables must already have been brought in by the earlier
                    ' joins.
                    Dim j As New DAOSqlJoin(sb)
                    j.AddInnerJoin(sch.DirectoryLine.TableName, sch.DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID), sch.SetButton.TableName, sch.SetButton.Fn(SetButton.Fields.GUID), True)
                    j.AddInnerJoin(sch.SetButton.TableName, sch.SetButton.Fn(SetButton.Fields.SetGUID), sch.SetMain.TableName, sch.SetMain.Fn(SetMain.Fields.GUID))
                    ' Being inner joins, these three drop any directory line lacking a matching
                    ' set button, set or number plan listing row.
                    j.AddInnerJoin(sch.DirectoryLine.TableName, sch.DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), sch.NumberPlanListing.TableName, sch.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID), False, Nothing, False)
                    ' The left outer joins keep sets without an assignment. A set with two
                    ' assignments, or an assignment with two cross-connects, repeats each of its
                    ' directory lines once per match.
                    j.AddLeftOuterJoin(sch.SetMain.TableName, sch.SetMain.Fn(SetMain.Fields.GUID), sch.Assignment.TableName, sch.Assignment.Fn(Assignment.Fields.SetGUID))
                    j.AddLeftOuterJoin(sch.Assignment.TableName, sch.Assignment.Fn(Assignment.Fields.GUID), sch.CrossConnect.TableName, sch.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Gives the view column name for a field, optionally prefixed with the literal view
            ''' name. For example, Fn(Fields.Room, True) returns "DirectoryLinePhoneBookLookup.Room"
            ''' and Fn(Fields.Room) returns "Room".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As DirectoryLinePhoneBookLookup.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "DirectoryLinePhoneBookLookup." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the collection on first use and keeps it in m_DbFields. Later calls return
            ''' that same collection object, so any change a caller makes to it is seen by every
            ''' later user of this instance.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Makes sure the cache is filled, then looks the field up by the Fields member name,
            ''' the same string GetFields passed when adding it.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As DirectoryLinePhoneBookLookup.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Every instance reports the same shared view name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class As5300PhoneBookLookup
            Implements IClsDatabaseView, IClsDataDefinition

            Public Sub New()
            End Sub

            ''' <summary>
            ''' The meta properties carry a single action class, Organization.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim retVal As New MetaSchemaProperties
                retVal.ActionClass.Add(CAIRSActionClassProperties.Organization.ToString)
                Return retVal
            End Function

            ''' <summary>
            ''' Uses a ViewSchema rather than a QuerySchema. Each row is one AS5300Phone, and
            ''' columns that have no counterpart here, such as Alt_Number or the Directory_Misc
            ''' fields, are not part of this view. User_Directory_Number is exposed as
            ''' Directory_Number, and AS5300_Misc_1 to AS5300_Misc_5 as Set_Misc_1 to Set_Misc_5.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New ViewSchema
                Dim retVal As New DBFieldCollection

                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.GUID), Fields.GUID.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.SiteGUID), Fields.SiteGUID.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.User_Directory_Number), Fields.Directory_Number.ToString)
                ' Personnel is a computed expression rather than a column: it is given an empty
                ' table name, the expression text from GetFields_FullNameExpr, and type String.
                retVal.Add(New DBField(String.Empty, GetFields_FullNameExpr(sch), Fields.Personnel.ToString, GetType(String)))
                retVal.Add(sch.CrossConnect(CrossConnect.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
                retVal.Add(sch.CrossConnect(CrossConnect.Fields.Room), Fields.Room.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.Publishing), Fields.Publishing.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.AS5300_Misc_1), Fields.Set_Misc_1.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.AS5300_Misc_2), Fields.Set_Misc_2.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.AS5300_Misc_3), Fields.Set_Misc_3.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.AS5300_Misc_4), Fields.Set_Misc_4.ToString)
                retVal.Add(sch.AS5300Phone(AS5300Phone.Fields.AS5300_Misc_5), Fields.Set_Misc_5.ToString)
                Return retVal

            End Function

            ''' <summary>
            ''' Produces SQL of the form First_Name + ' ' + Last_Name, with each column qualified by
            ''' its table. With + as the concatenation operator, a null first or last name makes the
            ''' whole Personnel value null on databases that carry nulls through +.
            ''' </summary>
            Private Function GetFields_FullNameExpr(ByVal sch As ViewSchema) As String
                Return String.Concat(sch.AS5300Phone.Fn(AS5300Phone.Fields.First_Name, True), " + ' ' + ", sch.AS5300Phone.Fn(AS5300Phone.Fields.Last_Name, True))
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New ViewSchema
                    Dim sb As New System.Text.StringBuilder(1024)
                    sb.Append(View.CreateSelectClause(ViewFields, databaseType))
                    ' Every AS5300 phone is kept. The assignment is matched on the phone GUID
                    ' equal to AS5300SetGUID, then the cross-connect on the assignment GUID. The
                    ' line breaks and indentation inside the literal become part of the SQL text
                    ' as whitespace.
                    sb.Append(" FROM " & sch.AS5300Phone.TableName & " LEFT OUTER JOIN
                       " & sch.Assignment.TableName & " ON " & sch.AS5300Phone.Fn(AS5300Phone.Fields.GUID, True) & " = " & sch.Assignment.Fn(Assignment.Fields.AS5300SetGUID, True) & " LEFT OUTER JOIN
                       " & sch.CrossConnect.TableName & " ON " & sch.Assignment.Fn(Assignment.Fields.GUID, True) & " =  " & sch.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Same as the other lookups, but prefixed with "As5300PhoneBookLookup.", so
            ''' Fn(Fields.GUID, True) gives "As5300PhoneBookLookup.GUID".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As As5300PhoneBookLookup.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "As5300PhoneBookLookup." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Lazily built and then reused, so GetFields runs at most once while m_DbFields stays
            ''' set.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' The lookup key is the Fields member name used when the field was added.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As As5300PhoneBookLookup.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Every instance reports the same shared view name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class CiscoPhoneBookLookup
            Implements IClsDatabaseView, IClsDataDefinition

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Like the AS5300 lookup, this declares only the Organization action class.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim retVal As New MetaSchemaProperties
                retVal.ActionClass.Add(CAIRSActionClassProperties.Organization.ToString)
                Return retVal
            End Function


            ''' <summary>
            ''' The row key is the CiscoButton GUID, so a phone with several buttons produces one
            ''' row per button. The site, organization, end user, publishing and miscellaneous
            ''' values are taken from the phone.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New ViewSchema
                Dim retval As New DBFieldCollection
                retval.Add(sch.CiscoButton(CiscoButton.Fields.GUID), Fields.GUID.ToString)
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.SiteGUID), Fields.SiteGUID.ToString)
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                ' Directory_Number is a CASE expression built by BuildDirectoryNumberFieldSQL. Its
                ' table is ViewNameShared and IncludeTableNameWhenBuildingTextForDbView is False,
                ' unlike the AS5300 Personnel expression, which is given an empty table name
                ' instead.
                retval.Add(New DBField(ViewNameShared, BuildDirectoryNumberFieldSQL(sch), Fields.Directory_Number.ToString, GetType(String)) With {.IncludeTableNameWhenBuildingTextForDbView = False})
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.End_User), Fields.Personnel.ToString)
                retval.Add(sch.CrossConnect(CrossConnect.Fields.BuildingGUID), Fields.BuildingGUID.ToString)
                retval.Add(sch.CrossConnect(CrossConnect.Fields.Room), Fields.Room.ToString)
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.Publishing), Fields.Publishing.ToString)
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_1), Fields.Set_Misc_1.ToString)
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_2), Fields.Set_Misc_2.ToString)
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_3), Fields.Set_Misc_3.ToString)
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_4), Fields.Set_Misc_4.ToString)
                retval.Add(sch.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_5), Fields.Set_Misc_5.ToString)
                Return retval
            End Function

            ''' <summary>
            ''' Prefers the number plan listing's directory number and falls back to the Cisco
            ''' directory's own number. For example, when the left outer join finds no listing row,
            ''' the listing column is null and the CASE yields CiscoDirectory.Directory_Number. When
            ''' a listing is found, its number wins even if the Cisco directory holds a different
            ''' one.
            ''' </summary>
            Private Function BuildDirectoryNumberFieldSQL(sch As ViewSchema) As String

                Return " CASE WHEN " & sch.NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number, True) & " IS NULL THEN " & sch.CiscoDirectory.Fn(CiscoDirectory.Fields.Directory_Number, True) & " ELSE 
                            " & sch.NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number, True) & " END"
            End Function


            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New ViewSchema
                    Dim sb As New System.Text.StringBuilder(1024)
                    sb.Append(CreateSelectClause(ViewFields, databaseType))
                    ' Nested join: the phone, button and directory are inner-joined first, and the
                    ' trailing ON after the directory join belongs to the RIGHT OUTER JOIN from
                    ' Assignment. As a result, every phone that has a button with a directory is
                    ' kept, with or without an assignment. The listing and cross-connect are then
                    ' added by left outer joins, so they may be null.
                    sb.Append(" FROM " & sch.Assignment.TableName & " RIGHT OUTER JOIN
                         " & sch.CiscoPhone.TableName & " INNER JOIN
                         " & sch.CiscoButton.TableName & " ON " & sch.CiscoPhone.Fn(CiscoPhone.Fields.GUID, True) & " = " & sch.CiscoButton.Fn(CiscoButton.Fields.CiscoPhoneGUID, True) & " INNER JOIN
                         " & sch.CiscoDirectory.TableName & " ON " & sch.CiscoButton.Fn(CiscoButton.Fields.CiscoDirectoryGUID, True) & " = " & sch.CiscoDirectory.Fn(CiscoDirectory.Fields.GUID, True) & " ON 
                         " & sch.Assignment.Fn(Assignment.Fields.CiscoSetGUID, True) & " = " & sch.CiscoPhone.Fn(CiscoPhone.Fields.GUID, True) & " LEFT OUTER JOIN
                         " & sch.NumberPlanListing.TableName & " ON " & sch.CiscoDirectory.Fn(CiscoDirectory.Fields.NumberPlanListingGuid, True) & " = " & sch.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID, True) & " LEFT OUTER JOIN
                         " & sch.CrossConnect.TableName & " ON " & sch.Assignment.Fn(Assignment.Fields.GUID, True) & " =  " & sch.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Prefix is the literal "CiscoPhoneBookLookup.". For example,
            ''' Fn(Fields.Directory_Number, True) gives "CiscoPhoneBookLookup.Directory_Number".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As CiscoPhoneBookLookup.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "CiscoPhoneBookLookup." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' First call runs GetFields, and later calls return the cached collection.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Fills the cache if needed and finds the field by its Fields member name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As CiscoPhoneBookLookup.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Every instance reports the same shared view name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


        End Class

        Partial Public Class PhoneBookSwitchDirectoryDifference
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Only the Organization action class is declared for this view.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim retVal As New MetaSchemaProperties
                retVal.ActionClass.Add(CAIRSActionClassProperties.Organization.ToString)
                Return retVal
            End Function

            ' Its compare subqueries read SitePath by name, and no field of the view names it.
            Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                ' A new list holding one new SitePath instance is built on every call, so callers
                ' cannot change what later calls return.
                Dim views As New List(Of IClsDatabaseView)
                views.Add(New SitePath)
                Return views
            End Function

        End Class

    End Class

End Namespace
