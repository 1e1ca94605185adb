' Defines a view listing the configured buttons of a set, keeping every row of the
' ConfiguredSetButtonDetails view and adding the number plan directory number and the names and
' options of any intercom and call pickup group membership. GetFields declares each output column
' with the table or view it is read from, and ViewFields caches that list.
' CreateViewSelectQueryText turns the same list into the SELECT clause before adding the joins, so
' any column added in GetFields needs its source table reachable in the FROM clause. Fn and
' ViewFieldItem resolve columns by their Fields enum name.
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ErrorHandling
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Schema.View
Imports System.Text
Imports Unique.Cairs.Common.Schema.[Structure]

Namespace Schema

    Partial Public Class View

        Partial Public Class ConfiguredSetComponentButtons
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Each DBField gives the table or view the column is read from, the source column
            ''' name, the output name from the Fields enum and its .NET type. Several source column
            ''' names are borrowed from other classes (BilledAssignmentSetMainAssoc, SetButton,
            ''' DirectoryLine) but are read from the details view.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim Sbd As New ConfiguredSetButtonDetails
                Dim BasM As New BilledAssignmentSetMainAssoc
                Dim Sb As New SetButton
                Dim Dl As New DirectoryLine
                Dim Npl As New NumberPlanListing
                Dim Ig As New IntercomGroup
                Dim Igm As New IntercomGroupMember
                Dim Cpg As New CallPickUpGroup
                Dim Cpgm As New CallPickUpGroupMember

                Dim FieldCollection As New DBFieldCollection

                FieldCollection.Add(New DBField(Sbd.ViewName, BasM.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID),
                                                Fields.SetMainGUID.ToString, GetType(Guid)))

                FieldCollection.Add(New DBField(Sbd.ViewName, Sb.Fn(SetButton.Fields.Button_Number),
                                                Fields.Button_Number.ToString, GetType(Byte)))

                ' AddItem returns the added field, which lets the client dropdown flag be set in
                ' the same statement.
                FieldCollection.AddItem(New DBField(Sbd.ViewName, Dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID),
                                                    Fields.NumberPlanListingGUID.ToString, GetType(System.Guid), NumberPlanListing.GUIDRelationship(Nothing))).UseSimpleDropdownInClient = True

                FieldCollection.Add(New DBField(Npl.TableName, Npl.Fn(NumberPlanListing.Fields.Directory_Number),
                                                Fields.Directory_Number.ToString, GetType(System.String)))

                ' Options is read from the details view under the name given by its SpecialFields
                ' enum rather than from a base table.
                FieldCollection.Add(New DBField(Sbd.ViewName, ConfiguredSetButtonDetails.SpecialFields.Options.ToString,
                                                Fields.Options.ToString, GetType(String)))
                ' The intercom and call pickup columns come from tables that are outer-joined in
                ' the query, so they are NULL for buttons without such a membership.
                FieldCollection.Add(New DBField(Ig.TableName, Ig.Fn(IntercomGroup.Fields.Intercom_Name),
                                                Fields.Intercom_Name.ToString, GetType(String)))

                FieldCollection.Add(New DBField(Igm.TableName, Igm.Fn(IntercomGroupMember.Fields.Intercom_Address),
                                                Fields.Intercom_Address.ToString, GetType(String)))

                FieldCollection.Add(New DBField(Cpg.TableName, Cpg.Fn(CallPickUpGroup.Fields.Call_Pickup_Name),
                                                Fields.Call_Pickup_Name.ToString, GetType(String)))

                FieldCollection.Add(New DBField(Cpgm.TableName, Cpgm.Fn(CallPickUpGroupMember.Fields.CPU_Options),
                                                Fields.CPU_Options.ToString, GetType(String)))

                ' The button's line flags and comment come through the details view from SetButton.
                FieldCollection.Add(New DBField(Sbd.ViewName, Sb.Fn(SetButton.Fields.Dialable), Fields.Dialable.ToString, GetType(Boolean)))
                FieldCollection.Add(New DBField(Sbd.ViewName, Sb.Fn(SetButton.Fields.Answerable), Fields.Answerable.ToString, GetType(Boolean)))
                FieldCollection.Add(New DBField(Sbd.ViewName, Sb.Fn(SetButton.Fields.DialOnly), Fields.DialOnly.ToString, GetType(Boolean)))
                FieldCollection.Add(New DBField(Sbd.ViewName, Sb.Fn(SetButton.Fields.Hotline), Fields.Hotline.ToString, GetType(Boolean)))
                FieldCollection.Add(New DBField(Sbd.ViewName, Sb.Fn(SetButton.Fields.PrimaryLineDevice), Fields.PrimaryLineDevice.ToString, GetType(Boolean)))
                FieldCollection.Add(New DBField(Sbd.ViewName, Sb.Fn(SetButton.Fields.Comment), Fields.Comment.ToString, GetType(String)))

                Return FieldCollection

            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim Sbd As New ConfiguredSetButtonDetails
                    Dim Sb As New SetButton
                    Dim Dl As New DirectoryLine
                    Dim Npl As New NumberPlanListing
                    Dim Ig As New IntercomGroup
                    Dim Igm As New IntercomGroupMember
                    Dim Cpg As New CallPickUpGroup
                    Dim Cpgm As New CallPickUpGroupMember

                    Dim Results As New StringBuilder(1024)
                    ' The SELECT list is generated from ViewFields, so it always matches the
                    ' columns declared in GetFields.
                    Results.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, True))
                    Results.Append(FROM)

                    ' The intercom member and group are inner-joined to each other first. The pair
                    ' is then right-joined to the details view, so every details row survives even
                    ' without an intercom match.
                    Results.Append(SQLInnerJoin(Igm.TableName, Igm.Fn(IntercomGroupMember.Fields.IntercomGroupGUID),
                                                Ig.TableName, Ig.Fn(IntercomGroup.Fields.GUID), True))

                    ' This opens a nested join: the call pickup pair built next is left-joined to
                    ' the details view. The two SQLOn calls that follow close the inner join and
                    ' then the outer join, so their order must stay as written.
                    Results.Append(RIGHTOUTERJOIN & Sbd.ViewName & " LEFT OUTER JOIN ")

                    Results.Append(SQLInnerJoin(Cpgm.TableName, Cpgm.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID),
                                                Cpg.TableName, Cpg.Fn(CallPickUpGroup.Fields.GUID), True))
                    ' Closes the LEFT OUTER JOIN: the details view column named from the member
                    ' table name plus 'GUID' must equal the call pickup member's GUID.
                    Results.Append(SQLOn(Sbd.ViewName, Cpgm.TableName & "GUID",
                                         Cpgm.TableName, Cpgm.Fn(CallPickUpGroupMember.Fields.GUID)))

                    ' Closes the RIGHT OUTER JOIN by matching the intercom member's GUID to the
                    ' details view column named from that table name plus 'GUID'.
                    Results.Append(SQLOn(Igm.TableName, Igm.Fn(IntercomGroupMember.Fields.GUID),
                                         Sbd.ViewName, Igm.TableName & "GUID"))

                    ' The number plan listing is left-joined, so Directory_Number is NULL when the
                    ' details row has no matching listing.
                    Results.Append(SQLLeftOuterJoin(Sbd.ViewName, Npl.TableName & "GUID",
                                                    Npl.TableName, Npl.Fn(NumberPlanListing.Fields.GUID)))
                    ' Rows come out in button number order, taken from the details view's column.
                    Results.Append(ORDERBY & Sbd.ViewName & "." & Sb.Fn(SetButton.Fields.Button_Number))
                    Return Results.ToString
                End Get
            End Property

            ''' <summary>
            ''' Uses the enum text directly, which matches the output names GetFields assigns, and
            ''' prefixes 'ConfiguredSetComponentButtons.' when includeViewName is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "ConfiguredSetComponentButtons." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Dim m_DbFields As DBFieldCollection

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Reading ViewFields fills the cache on first use, before the lookup by enum
                    ' name.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Enum Fields
                SetMainGUID
                Button_Number
                NumberPlanListingGUID
                Directory_Number
                Options
                Intercom_Name
                Intercom_Address
                Call_Pickup_Name
                CPU_Options
                Dialable
                Answerable
                DialOnly
                Hotline
                PrimaryLineDevice
                Comment
            End Enum
        End Class


    End Class

End Namespace
