' Defines a view that lists each building with its site, building type, terminals, terminal types
' and terminal frames. Its columns are every Building table field plus seven aliased columns from
' the joined tables. Schema.Building.Fields addresses the Building columns, and AdditionalFields
' addresses the aliased ones. Fn and FnAdditional return a column's name, optionally prefixed with
' the view name. ViewFieldItem and AdditionalViewFieldItem look columns up in the cached
' collection. CreateViewSelectQueryText adds every Building column to the select list and
' outer-joins the terminal tables, so buildings with no terminals are still listed.
Imports Unique.Utilities
Imports Unique.Utilities.SQLContracts
Imports Unique.Utilities.ADOMod
Imports System.Text

Namespace Schema
Partial Public Class View


    Partial Public Class BuildingTerminalFrameList
        Implements IClsDatabaseView

        Public Sub New()
        End Sub

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProp As New Unique.Meta.DBSchema.MetaSchemaProperties
            metaProp.ActionClass.Add("Building")
            Return metaProp
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim SiteTbl As New Schema.Site
                Dim BuildingTbl As New Schema.Building
                Dim BuildingTypeTbl As New Schema.BuildingType
                Dim TerminalTbl As New Schema.Terminal
                Dim TerminalTypeTbl As New Schema.TerminalType
                Dim TerminalFrameTbl As New Schema.TerminalFrame

                Dim sb As New StringBuilder(1024)
                ' The table name is passed to CreateSelectClause in the fourth argument, where the
                ' other views in this namespace pass Nothing.
                sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, BuildingTbl.TableName, False, False, Nothing))
                ' Adds "<Building table>.*" after the generated list, so every Building column is
                ' selected directly as well.
                sb.Append(",")
                sb.Append(BuildingTbl.TableName)
                sb.Append(".* ")
                sb.Append(FROM)
                ' Site is the first table. Building and BuildingType are inner-joined to it, with
                ' the ON clause matching Site.GUID to Building.SiteGUID.
                sb.Append(SiteTbl.TableName)
                sb.Append(INNERJOIN)
                sb.Append(SQLInnerJoin(BuildingTbl.TableName, BuildingTbl.Fn(Schema.Building.Fields.BuildingTypeGUID, False), BuildingTypeTbl.TableName, BuildingTypeTbl.Fn(Schema.BuildingType.Fields.GUID, False), True, Nothing, False))
                ' This SQLOn overload is given sb and writes into it, while the one at the end
                ' returns text that is then appended. The order of the appends decides the order
                ' of the SQL text.
                SQLOn(sb, SiteTbl.TableName, SiteTbl.Fn(Schema.Site.Fields.GUID, False), BuildingTbl.TableName, BuildingTbl.Fn(Schema.Building.Fields.SiteGUID, False), Nothing)
                ' The terminal chain is outer-joined to buildings, so a building with no terminal
                ' still gives one row, with the terminal and frame columns empty.
                sb.Append(" LEFT OUTER JOIN ")
                ' TerminalType is right-outer-joined to Terminal, so terminals are kept even with
                ' no matching type. Frames are then left-outer-joined, so terminals with no frame
                ' are kept too.
                sb.Append(SQLRightOuterJoin(TerminalTypeTbl.TableName, TerminalTypeTbl.Fn(Schema.TerminalType.Fields.GUID, False), TerminalTbl.TableName, TerminalTbl.Fn(Schema.Terminal.Fields.TerminalTypeGUID, False), True, Nothing))
                sb.Append(SQLLeftOuterJoin(TerminalTbl.TableName, TerminalTbl.Fn(Schema.Terminal.Fields.GUID, False), TerminalFrameTbl.TableName, TerminalFrameTbl.Fn(Schema.TerminalFrame.Fields.TerminalGUID, False), False, Nothing))
                ' The final ON clause links the whole terminal chain to the building by matching
                ' Building.GUID to Terminal.BuildingGUID.
                sb.Append(SQLOn(BuildingTbl.TableName, BuildingTbl.Fn(Schema.Building.Fields.GUID, False), TerminalTbl.TableName, TerminalTbl.Fn(Schema.Terminal.Fields.BuildingGUID, False), Nothing))
                Return sb.ToString
            End Get
        End Property

        ''''''''''''''''''''''''''''''''''''''''''''''
        '''' Column Names
        ''''''''''''''''''''''''''''''''''''''''''''''

#Region "Column Names"
        ''' <summary>
        ''' For example, Fn(Building_Name, True) gives "BuildingTerminalFrameList.Building_Name",
        ''' and with False it gives "Building_Name". The prefix is a literal string, not ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(whichField As Schema.Building.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "BuildingTerminalFrameList." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' These aliases share one collection with the Building columns, and both lookup properties
        ''' search that one collection by name. Lookups go by name, so the order of members here
        ''' need not match the order of Add calls in GetFields.
        ''' </summary>
        Public Enum AdditionalFields
            Site
            Building_Type
            Terminal_Name
            Terminal_ID
            Terminal_Description
            Terminal_Type
            Frame_Name
        End Enum

        ''' <summary>
        ''' Works like Fn but for the joined columns; for example, FnAdditional(Frame_Name, True)
        ''' gives "BuildingTerminalFrameList.Frame_Name".
        ''' </summary>
        Public ReadOnly Property FnAdditional(whichField As BuildingTerminalFrameList.AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "BuildingTerminalFrameList." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property


#End Region


        ''''''''''''''''''''''''''''''''''''''''''''''
        '''' Functions
        ''''''''''''''''''''''''''''''''''''''''''''''
        Private Function GetFields() As DBFieldCollection
            Dim SiteTbl As New Schema.Site
            Dim BuildingTbl As New Schema.Building
            Dim BuildingTypeTbl As New Schema.BuildingType
            Dim TerminalTbl As New Schema.Terminal
            Dim TerminalTypeTbl As New Schema.TerminalType
            Dim TerminalFrameTbl As New Schema.TerminalFrame

            ' Starts from the Building table's DBFields collection and appends the joined columns
            ' to it, so the Building columns come first.
            Dim fields As DBFieldCollection = BuildingTbl.DBFields
            fields.Add(SiteTbl(Schema.Site.Fields.Site),
                   BuildingTerminalFrameList.AdditionalFields.Site.ToString)
            fields.Add(BuildingTypeTbl(Schema.BuildingType.Fields.Building_Type),
                       BuildingTerminalFrameList.AdditionalFields.Building_Type.ToString)
            ' Frame_Name is added before the terminal columns, an order that differs from the
            ' AdditionalFields enum.
            fields.Add(TerminalFrameTbl(Schema.TerminalFrame.Fields.Frame_Name),
                       BuildingTerminalFrameList.AdditionalFields.Frame_Name.ToString)
            fields.Add(TerminalTbl(Schema.Terminal.Fields.Terminal_Name),
                       BuildingTerminalFrameList.AdditionalFields.Terminal_Name.ToString)
            fields.Add(TerminalTbl(Schema.Terminal.Fields.Terminal_ID),
                       BuildingTerminalFrameList.AdditionalFields.Terminal_ID.ToString)
            fields.Add(TerminalTbl(Schema.Terminal.Fields.Terminal_Description),
                       BuildingTerminalFrameList.AdditionalFields.Terminal_Description.ToString)
            fields.Add(TerminalTypeTbl(Schema.TerminalType.Fields.Terminal_Type),
                       BuildingTerminalFrameList.AdditionalFields.Terminal_Type.ToString)
            Return fields
        End Function

        ''' <summary>
        ''' Builds the collection on the first call and returns the cached object after that.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks up a Building column by its enum name in the combined collection.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Schema.Building.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Searches the same cache as ViewFieldItem, keyed by the AdditionalFields member name.
        ''' </summary>
        Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

#Region "Properties, Subs, and Functions"
        ''' <summary>
        ''' Returns the name of the database view for this meta data class
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Both interface members return the same shared name.
                Return ViewNameShared
            End Get
        End Property
#End Region
    End Class
End Class
End Namespace
