' Defines the SELECT text for the MultipleAppearanceListings view. The view lists directory lines
' that point at a primary line through PrimaryDirectoryLineListingGUID, plus the primary lines
' they point at, with a flag marking which row is primary. The same select list and join chain are
' emitted on both sides of a UNION, each with a different WHERE condition. Is_Primary_Appearance
' is computed in SQL rather than taken from its field definition. Field definitions are built
' once, cached in m_DbFields and read through ViewFields and ViewFieldItem.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View

        Partial Public Class MultipleAppearanceListings
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Assembles the query from sB (the select list), qb (the FROM and join chain) and two
            ''' WHERE clauses that split rows by whether the directory line's
            ''' PrimaryDirectoryLineListingGUID is set. Every join except the port join is inner. A
            ''' line therefore appears only when its set has a primary number row, a button,
            ''' properties and a number plan listing.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim ThisTable As SetMain = New SetMain
                    Dim PrimaryNumber As PrimaryNumberOnSet = New PrimaryNumberOnSet
                    Dim childPortDetail As PortDetail = New PortDetail
                    Dim setButtonTable As SetButton = New SetButton
                    Dim dirLine As DirectoryLine = New DirectoryLine
                    Dim dirLineProperties As DirectoryLineProperties = New DirectoryLineProperties
                    Dim planListing As NumberPlanListing = New NumberPlanListing

                    'first do the primary listings table
                    Dim fldSpec As DBField


                    Dim bFirstField As Boolean
                    Dim sB As StringBuilder = New StringBuilder(1500)
                    sB.Append([SELECT])

                    For Each fldSpec In ViewFields
                        If bFirstField Then sB.Append(",")
                        ' The flag column is matched by its view name. The CASE gives 1 where the
                        ' line's primary-listing reference is NULL and 0 otherwise, so the value
                        ' is constant within each half of the union: 0 for referring lines and 1
                        ' for primaries.
                        If fldSpec.NameInView = Fn(MultipleAppearanceListings.Fields.Is_Primary_Appearance) Then
                            ' special case. this is within a union of two queries, so we'll let the query that 
                            ' doesn't return anything just make a bit that is always zero
                            sB.Append(" CASE WHEN " & dirLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True))
                            sB.Append(" IS NULL THEN CAST(1 AS BIT) ELSE CAST(0 AS BIT) END AS " & Fn(MultipleAppearanceListings.Fields.Is_Primary_Appearance))
                        Else
                            sB.Append(fldSpec.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If
                        bFirstField = True
                    Next

                    Dim qb As StringBuilder = New StringBuilder(1500)
                    qb.Append(FROM & ThisTable.TableName & INNERJOIN & PrimaryNumber.ViewName & [ON])
                    qb.Append(ThisTable.Fn(SetMain.Fields.GUID, True) & EQUAL & PrimaryNumber.Fn(View.PrimaryNumberOnSet.Fields.GUID, True))
                    qb.Append(INNERJOIN & setButtonTable.TableName & [ON] & ThisTable.Fn(SetMain.Fields.GUID, True) & EQUAL)
                    qb.Append(setButtonTable.Fn(SetButton.Fields.SetGUID, True) & INNERJOIN & dirLine.TableName & [ON])
                    qb.Append(setButtonTable.Fn(SetButton.Fields.GUID, True) & EQUAL & dirLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                    qb.Append(INNERJOIN & dirLineProperties.TableName & [ON] & dirLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))
                    qb.Append(EQUAL & dirLineProperties.Fn(DirectoryLineProperties.Fields.GUID, True) & INNERJOIN & planListing.TableName)
                    qb.Append([ON] & dirLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & EQUAL)
                    qb.Append(planListing.Fn(NumberPlanListing.Fields.GUID, True) & " LEFT OUTER JOIN " & childPortDetail.TableName & [ON])
                    qb.Append(ThisTable.Fn(SetMain.Fields.PortGUID, True) & EQUAL & childPortDetail.Fn(PortDetail.Fields.GUID, True))

                    ' strip out the ones which are not primary listings
                    Dim whereClause1 As String = WHERE & dirLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True) & " IS NOT NULL "
                    ' The second half keeps lines with no primary reference whose own GUID is
                    ' referenced by some line in the first half; the subquery reuses qb and
                    ' whereClause1 so it sees exactly those rows. Example: line B's
                    ' PrimaryDirectoryLineListingGUID equals line A's GUID. B then comes from the
                    ' first half with flag 0 and A from the second with flag 1. A line C with a
                    ' NULL reference that no line points at appears in neither half.
                    Dim whereclause2 As String = WHERE & dirLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True) &
                        " IS NULL AND " & dirLine.Fn(DirectoryLine.Fields.GUID, True) & " IN (SELECT " &
                        dirLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, False) & qb.ToString & whereClause1 & ")"
                    ' Both halves reuse the same select list, so their column count and order
                    ' match, as the UNION requires.
                    Dim sql As String = sB.ToString & qb.ToString & whereClause1 & UNION & sB.ToString & qb.ToString & whereclause2
                    Return sql


                End Get
            End Property

            ''' <summary>
            ''' Unlike ConfiguredSets.Fn, this does not consult the field definitions. It returns
            ''' the enum member's name, prefixed with the literal MultipleAppearanceListings and a
            ''' dot when includeViewName is set. It agrees with the view only while the names in the
            ''' view equal the enum names.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "MultipleAppearanceListings." & whichField.ToString
                    Else
                        Return whichField.ToString

                    End If
                End Get
            End Property

            ' each view is instanced once only before it's used. This makes sure that the same object 
            ' is not used twice on the same query.
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The field collection is built on first access, and the same instance is
                    ' returned afterwards for both interfaces.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks a definition up by the enum member's name after ViewFields has made sure the
            ''' cache is filled.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the shared view name, identical for all instances; Fn qualifies names with a
            ''' literal instead of this value.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


        End Class

    End Class

End Namespace
