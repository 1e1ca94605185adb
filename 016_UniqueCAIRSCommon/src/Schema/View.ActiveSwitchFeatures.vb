' Defines a view of the switch features that appear in the ConfiguredSetFeatures view, exposing
' each feature's GUID and name. ViewFields builds and caches the two-column list from GetFields.
' CreateViewSelectQueryText wraps that list in a SELECT over SwitchFeature joined to that other
' view. DependentViews reports the view this one relies on.
Imports System.Text
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class ActiveSwitchFeatures
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews

#Region "Methods"
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties

            props.ActionClass.Add("Switch")

            Return props
        End Function
        ''' <summary>
        ''' Builds a new local collection on each call; the caching is done by ViewFields, which
        ''' stores the result in m_DbFields.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim m As New SwitchFeature
            Dim fieldList As New Utilities.DBFieldCollection

            fieldList.Add(New DBField(m.TableName, m.Fn(SwitchFeature.Fields.GUID, False), Fields.GUID.ToString, GetType(System.Guid)))
            fieldList.Add(New DBField(m.TableName, m.Fn(SwitchFeature.Fields.Feature_Name, False), Fields.Feature_Name.ToString, GetType(System.String)))
            Return fieldList
        End Function
#End Region

#Region "Properties"
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New StringBuilder(1024)
                Dim v As New ConfiguredSetFeatures
                Dim m As New SwitchFeature

                ' The column part comes from CreateSelectClause over ViewFields rather than a
                ' hand-written loop; this view passes True as the fifth argument, where
                ' SetFeaturesByButton passes False.
                sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, True, False, Nothing))
                sb.Append(FROM)
                ' Joins the SwitchFeature table to the ConfiguredSetFeatures view, matching
                ' SwitchFeature.GUID against the view's SwitchFeatureGUID column.
                sb.Append(m.TableName & INNERJOIN & v.ViewName & [ON])
                sb.Append(m.Fn(SwitchFeature.Fields.GUID, True) & EQUAL)
                sb.Append(v.Fn(ConfiguredSetFeatures.Fields.SwitchFeatureGUID, True))

                Return sb.ToString
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.GUID, True) gives "ActiveSwitchFeatures.GUID", with a fixed prefix string
        ''' rather than ViewName; without the flag it gives just "GUID".
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "ActiveSwitchFeatures." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Looks a column up by alias; only GUID and Feature_Name exist in the list.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Lists ConfiguredSetFeatures because the SELECT text names that view, so it has to exist
        ''' in the database before this view can be created.
        ''' </summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim l As New List(Of IClsDatabaseView)

            l.Add(New ConfiguredSetFeatures)

            Return l
        End Function
#End Region

        Public Enum Fields
            GUID
            Feature_Name
        End Enum
    End Class


End Class
End Namespace
