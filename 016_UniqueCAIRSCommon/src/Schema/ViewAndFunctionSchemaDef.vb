' Defines three work-flow views as nested classes of View, each describing its columns, its name
' and, in some, the select statement behind it. Columns are built lazily: ViewFields calls
' GetFields once, GetFields fills the m_DbFields cache, and ViewFieldItem and the select-text
' builders then reuse that collection. Each column is a DBField holding a source table, a source
' column, a .NET type and an alias taken from the view's Fields enum member name. Because of that
' alias, Fn and ViewFieldItem can address columns by enum member.
Option Strict On

Imports Unique.Utilities
Imports Unique.UtilityBase
Imports Unique.CBase
Imports Unique.CoreBase
Imports Unique.CUtil
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Schema.View

Namespace Schema
    ''' ****************************************************************************************************
    ''' <summary>
    ''' The DataView schema definition class.  It contains field definitions and SQL statement to define
    ''' all the DataView obejct in the database.
    ''' </summary>
    ''' ****************************************************************************************************
    Partial Public Class View


        ''' <remarks>SCR #1771</remarks>
        Partial Public Class WorkFlowWorkCenterView
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Builds a fresh list that mixes association columns with the work center's name. The
            ''' list is stored in m_DbFields as well as returned, so calling this again replaces any
            ''' cached collection. Each alias is the matching Fields member name, and that name is
            ''' the key ViewFieldItem looks up.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' These instances are used only for their table names and their Fn column-name
                ' lookups.
                Dim fAssoc As New WorkFlowWorkCenterAssociation
                Dim wctr As New WorkCenter()

                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(fAssoc.TableName, _
                   fAssoc.Fn(WorkFlowWorkCenterAssociation.Fields.GUID), Fields.GUID.ToString(), GetType(System.Guid)))

                m_DbFields.Add(New DBField(fAssoc.TableName, _
                                   fAssoc.Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID), Fields.WorkFlowGUID.ToString(), GetType(System.Guid)))


                m_DbFields.Add(New DBField(wctr.TableName, _
                   wctr.Fn(WorkCenter.Fields.Work_Center_Name), Fields.Work_Center_Name.ToString(), GetType(System.String)))


                ' Time_Frame is typed Byte here, so its values are read as 0 to 255;
                ' PositionInTimeFrame below gets the same type.
                m_DbFields.Add(New DBField(fAssoc.TableName, _
                                  fAssoc.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame), Fields.Time_Frame.ToString(), GetType(Byte)))

                m_DbFields.Add(New DBField(fAssoc.TableName, _
                  fAssoc.Fn(WorkFlowWorkCenterAssociation.Fields.Optional_Stop), Fields.Optional_Stop.ToString(), GetType(Boolean)))

                m_DbFields.Add(New DBField(fAssoc.TableName, _
                                  fAssoc.Fn(WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame), Fields.PositionInTimeFrame.ToString(), GetType(Byte)))

                Return m_DbFields

            End Function

            ''' <summary>
            ''' Looks the column up by the enum member's name, so Fields.Optional_Stop fetches
            ''' "Optional_Stop". If the cache has not been built yet, it is filled through
            ''' ViewFields first.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField

                Get


                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    Return m_DbFields.Item(whichField.ToString)

                End Get
            End Property

            ''' <summary>
            ''' One property answers both interfaces' name members with the same ViewNameShared
            ''' value.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names double as the view's column aliases and as ViewFieldItem keys, so
            ''' renaming a member renames the view column.
            ''' </summary>
            Public Enum Fields
                GUID
                WorkFlowGUID
                Work_Center_Name
                Time_Frame
                Optional_Stop
                PositionInTimeFrame
            End Enum
        End Class


        ''' <remarks>SCR #1771</remarks>
        Partial Public Class WorkFlowDataFieldsView
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Builds a new property set on every call, tagging the view with the WorkOrder action
            ''' class.
            ''' </summary>
            Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim props As New Meta.DBSchema.MetaSchemaProperties
                With props
                    .ActionClass.Add("WorkOrder")
                End With
                Return props
            End Function

            ''' <summary>
            ''' Produces "SELECT cols FROM association INNER JOIN custom field ON customfield.GUID =
            ''' association.WorkFlowCustomFieldGUID". Because the join is inner, association rows
            ''' whose custom field GUID matches no custom field row are left out of the view.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim fAssoc As New WorkFlowFieldAssociation
                    Dim CustFld As New WorkFlowCustomField()

                    Dim sb As New Text.StringBuilder(1500)
                    ' First starts False and becomes True after the first column, so a comma is
                    ' written before every column except the first. For columns A, B and C the
                    ' loop yields "SELECT A,B,C".
                    Dim First As Boolean
                    sb.Append("SELECT ")

                    Dim dbf As DBField
                    For Each dbf In ViewFields
                        If First Then sb.Append(",")
                        sb.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        First = True
                    Next

                    ' The join text must follow the column list directly, since the FROM keyword
                    ' is appended with no separator of its own here.
                    sb.Append(FROM)
                    sb.Append(fAssoc.TableName)
                    sb.Append(INNERJOIN)
                    sb.Append(CustFld.TableName)
                    sb.Append([ON])
                    sb.Append(CustFld.Fn(WorkFlowCustomField.Fields.GUID, True))
                    sb.Append("=")
                    sb.Append(fAssoc.Fn(WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID, True))


                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the view-level column name, which is simply the enum member's name and so
            ''' matches the alias GetFields gives each column; for example, Fields.Group_Name gives
            ''' "Group_Name".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get

                    Return whichField.ToString
                End Get
            End Property


            ''' <summary>
            ''' Builds the column list on first access and returns the same cached collection
            ''' afterwards. Both the select builder and ViewFieldItem go through this property.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Takes columns from the two tables joined in CreateViewSelectQueryText. The
            ''' association table supplies its work-center-association GUID, the Required flag and
            ''' Position, and the custom field table supplies Group_Name and Field_Name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim fAssoc As New WorkFlowFieldAssociation
                Dim CustFld As New WorkFlowCustomField()

                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(fAssoc.TableName, _
                   fAssoc.Fn(WorkFlowFieldAssociation.Fields.WorkFlowWorkCenterAssocGUID), Fields.WorkFlowWorkCenterAssocGUID.ToString(), GetType(System.Guid)))

                m_DbFields.Add(New DBField(CustFld.TableName, _
                   CustFld.Fn(WorkFlowCustomField.Fields.Group_Name), Fields.Group_Name.ToString(), GetType(System.String)))


                m_DbFields.Add(New DBField(CustFld.TableName, _
                   CustFld.Fn(WorkFlowCustomField.Fields.Field_Name), Fields.Field_Name.ToString(), GetType(System.String)))

                m_DbFields.Add(New DBField(fAssoc.TableName, _
                                  fAssoc.Fn(WorkFlowFieldAssociation.Fields.Required), Fields.Required.ToString(), GetType(System.Boolean)))

                ' Position is typed Int32 here, unlike the Byte-typed positions in
                ' WorkFlowWorkCenterView.
                m_DbFields.Add(New DBField(fAssoc.TableName, _
                                   fAssoc.Fn(WorkFlowFieldAssociation.Fields.Position), Fields.Position.ToString(), GetType(System.Int32)))
                Return m_DbFields
            End Function


            ''' <summary>
            ''' Fills the cache through ViewFields when needed, then looks the column up by the enum
            ''' member's name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField

                Get


                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    Return m_DbFields.Item(whichField.ToString)

                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Member names are the aliases GetFields assigns, so they must stay in step with the
            ''' Add calls above.
            ''' </summary>
            Public Enum Fields
                WorkFlowWorkCenterAssocGUID
                Group_Name
                Field_Name
                Required
                Position
            End Enum
        End Class

        ''' <remarks>SCR #1771</remarks>
        Partial Public Class WorkFlowWorkCenterTimeFrames
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Builds a new property set on every call, tagging the view with the WorkOrder action
            ''' class.
            ''' </summary>
            Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim props As New Meta.DBSchema.MetaSchemaProperties
                With props
                    .ActionClass.Add("WorkOrder")
                End With
                Return props
            End Function

            ''' <summary>
            ''' Takes the select clause from CreateSelectClause over the cached columns, then joins
            ''' the association table to the time frame table on their WorkFlowGUID columns. A work
            ''' flow with several work center associations therefore repeats each of its time frame
            ''' rows once per association.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim fTF As New WorkFlowTimeFrame()
                    Dim fWACP As New WorkFlowWorkCenterAssociation

                    Dim sb As New Text.StringBuilder(1024)
                    sb.Append(CreateSelectClause(Me.ViewFields, databaseType))
                    sb.Append(FROM)
                    sb.Append(Utilities.ADOMod.SQLInnerJoin(fWACP.TableName, _
                                                      fWACP.Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID), fTF.TableName, fTF.Fn(WorkFlowTimeFrame.Fields.WorkFlowGUID), True))

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Takes WorkFlowTimeFrame.Fields because this view has no enum of its own; its columns
            ''' are the time frame table's columns, named by that enum.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As WorkFlowTimeFrame.Fields) As String
                Get

                    Return whichField.ToString
                End Get
            End Property


            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Adopts the time frame table's own field collection as the view's column list, so the
            ''' view exposes the columns WorkFlowTimeFrame defines.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim fTF As New WorkFlowTimeFrame()

                m_DbFields = fTF.DBFields

                Return m_DbFields
            End Function
            ''' <summary>
            ''' Lookups are keyed by WorkFlowTimeFrame.Fields member names, matching the table's
            ''' field collection that GetFields adopted.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As WorkFlowTimeFrame.Fields) As DBField

                Get


                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    Return m_DbFields.Item(whichField.ToString)

                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
        End Class

    End Class

End Namespace
