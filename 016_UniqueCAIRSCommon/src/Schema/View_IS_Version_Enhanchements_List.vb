' Defines the Interface911FormatList view's columns. The field list is built once and cached in
' m_DbFields, and fields are looked up by Fields enum name. The list holds twelve columns from the
' number plan, directory line, building, cross connect and subscriber tables, plus a constant
' Change_Type column. The three GUID columns come first and are typed System.Guid; the rest are
' typed String.
Imports Unique.Utilities.Extensions
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Schema.Data
Imports Unique.CAIRS.Common.Schema.Table
Imports Unique.CAIRS.Common.Schema.View

Namespace Schema
Partial Public Class View
    Partial Class Interface911FormatList
        Implements IClsDatabaseView
        Implements IClsDataDefinition




        ''' <summary>
        ''' Each field is built with an explicit table name, column name, view name and .NET type
        ''' instead of being copied from the table schema, so the view name set here can differ from
        ''' the source column name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim NumberPlanListing As New Table.NumberPlanListing
            Dim DirectoryLine As New Table.DirectoryLine
            Dim Building As New Table.Building
            Dim CrossConnect As New Table.CrossConnect
            Dim SubscriberMain As New Table.SubscriberMain
            Dim NumberPlanMain As New Table.NumberPlanMain

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(DirectoryLine.TableName, DirectoryLine.Fn(Table.DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(NumberPlanListing.TableName, NumberPlanListing.Fn(Table.NumberPlanListing.Fields.NumberPlanGUID), Fields.NumberPlanGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(DirectoryLine.TableName, DirectoryLine.Fn(Table.DirectoryLine.Fields.NumberPlanListingGUID), Fields.NumberPlanListingGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(NumberPlanMain.TableName, NumberPlanMain.Fn(Table.NumberPlanMain.Fields.Area_Code), Fields.Area_Code.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(NumberPlanListing.TableName, NumberPlanListing.Fn(Table.NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(Building.TableName, Building.Fn(Table.Building.Fields.Directory_Building_Name), Fields.Directory_Building_Name.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(Building.TableName, Building.Fn(Table.Building.Fields.Building_Name), Fields.Building_Name.ToString, GetType(System.String)))

            m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Table.CrossConnect.Fields.Floor), Fields.Floor.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(CrossConnect.TableName, CrossConnect.Fn(Table.CrossConnect.Fields.Room), Fields.Room.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(SubscriberMain.TableName, SubscriberMain.Fn(Table.SubscriberMain.Fields.User_Name), Fields.User_Name.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(SubscriberMain.TableName, SubscriberMain.Fn(Table.SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(SubscriberMain.TableName, SubscriberMain.Fn(Table.SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, GetType(System.String)))

            ' Change_Type is not read from any table: the field's column text is the literal NULL,
            ' typed String, so the view offers the column with no data behind it.
            Dim df As New DBField(ViewName, "NULL", False, GetType(System.String), 0, DbFieldDefault.IncludeNull)
            df.NameInView = Fields.Change_Type.ToString
            ' Without this flag the column text would be qualified with the view name, giving
            ' ViewName followed by ".NULL" instead of the bare NULL literal.
            df.IncludeTableNameWhenBuildingTextForDbView = False
            m_DbFields.Add(df)
            Return m_DbFields
        End Function

        ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                ' Reading ViewFields fills the cache on first use, so the lookup by enum name
                ' never runs against an empty m_DbFields.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

End Class

End Namespace
