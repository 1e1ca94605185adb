' Builds a recursive common table expression over the organization table that lists every
' organization with each of its ancestors. For example, organizations A (no parent), B (parent A)
' and C (parent B) give the pairs (A,A), (A,B), (B,C) and (A,C) as ParentOrganizationGUID,
' ChildOrganizationGUID. The anchor select pairs each organization with its direct parent, and the
' recursive select climbs one level per pass by looking up the current parent's own parent. The
' text is the same for every databaseType, and ViewFields caches its column list in m_DbFields for
' ViewFieldItem.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class OrganizationDescendantList
            Implements IClsDatabaseView, IClsDataDefinition
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim SQLText As New StringBuilder(1024)
                    Dim LastOrgData = New OrgData
                    ' Both halves of the expression alias the organization table with this name,
                    ' and every column reference is qualified with it.
                    Dim ChildOrgDataTable = "child" + LastOrgData.TableName
                    SQLText.Append("WITH OrganizationDescendantCTE(")
                    SQLText.Append(Fields.ParentOrganizationGUID.ToString())
                    SQLText.Append(",")
                    SQLText.Append(Fields.ChildOrganizationGUID.ToString())
                    SQLText.Append(")")
                    SQLText.Append([AS])
                    SQLText.Append("(")
                    SQLText.Append([SELECT])
                    ' ISNULL makes an organization with no parent its own parent, so a root such
                    ' as A appears as (A,A); other organizations are never paired with themselves.
                    SQLText.Append("ISNULL(")
                    SQLText.Append(ChildOrgDataTable + "." + LastOrgData.Fn(OrgData.Fields.ParentGUID))
                    SQLText.Append(",")
                    SQLText.Append(ChildOrgDataTable + "." + LastOrgData.Fn(OrgData.Fields.GUID))
                    SQLText.Append(CLOSEPAR)
                    SQLText.Append([AS])
                    SQLText.Append(Fields.ParentOrganizationGUID.ToString())
                    SQLText.Append(",")
                    SQLText.Append(ChildOrgDataTable + "." + LastOrgData.Fn(OrgData.Fields.GUID))
                    SQLText.Append([AS])
                    SQLText.Append(Fields.ChildOrganizationGUID.ToString())
                    SQLText.Append(FROM)
                    SQLText.Append(LastOrgData.TableName)
                    SQLText.Append([AS])
                    SQLText.Append(ChildOrgDataTable)
                    ' SQL Server requires the anchor and recursive members of a recursive
                    ' expression to be joined with UNION ALL.
                    SQLText.Append(UNIONALL)
                    SQLText.Append([SELECT])
                    SQLText.Append(ChildOrgDataTable + "." + LastOrgData.Fn(OrgData.Fields.ParentGUID))
                    SQLText.Append([AS])
                    SQLText.Append(Fields.ParentOrganizationGUID.ToString())
                    SQLText.Append(",")
                    ' Unqualified, this name refers to the expression's own column, so the child
                    ' carried from the previous row is kept while its parent moves up.
                    SQLText.Append(Fields.ChildOrganizationGUID.ToString())
                    SQLText.Append(FROM)
                    SQLText.Append(LastOrgData.TableName)
                    SQLText.Append([AS])
                    SQLText.Append(ChildOrgDataTable)
                    ' Joining on the current parent's GUID fetches that parent's row, whose
                    ' ParentGUID becomes the next ancestor; from (B,C) it reads B and emits (A,C).
                    SQLText.Append(INNERJOIN)
                    SQLText.Append("OrganizationDescendantCTE")
                    SQLText.Append([ON])
                    SQLText.Append(ChildOrgDataTable + "." + LastOrgData.Fn(OrgData.Fields.GUID))
                    SQLText.Append(EQUAL)
                    SQLText.Append("OrganizationDescendantCTE." + Fields.ParentOrganizationGUID.ToString())
                    ' Recursion stops at a root: for A, ParentGUID is null, the comparison is
                    ' unknown rather than true, and no row is produced. An organization listed as
                    ' its own parent is stopped the same way.
                    SQLText.Append(WHERE)
                    SQLText.Append(ChildOrgDataTable + "." + LastOrgData.Fn(OrgData.Fields.ParentGUID))
                    SQLText.Append("!=")
                    SQLText.Append("OrganizationDescendantCTE." + Fields.ParentOrganizationGUID.ToString())
                    SQLText.Append(CLOSEPAR)
                    SQLText.Append([SELECT])
                    SQLText.Append("*")
                    SQLText.Append(FROM)
                    SQLText.Append("OrganizationDescendantCTE")
                    Return SQLText.ToString()
                End Get
            End Property
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    Dim str As String
                    If includeViewName Then
                        str = "OrganizationDescendantList." & whichField.ToString()
                    Else
                        str = whichField.ToString()
                    End If
                    Return str
                End Get
            End Property
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            Public Enum Fields
                ParentOrganizationGUID
                ChildOrganizationGUID
                ParentOrganizationName
                ChildOrganizationName
            End Enum
        End Class
    End Class
End Namespace
