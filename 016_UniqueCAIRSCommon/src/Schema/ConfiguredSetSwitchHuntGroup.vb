' Defines a view that lists each set with its switch, switch hunt group and directory number,
' keeping only directory lines whose hunt group is not null. GetFields pairs each source column
' with a view column named after a Fields enum member. ViewFields caches that collection in a
' Shared field. ViewFieldItem and Fn look columns up through the same enum names.
' CreateViewSelectQueryText writes those columns and then chains inner joins from set buttons to
' sets, directory lines, number plan listings and directory line properties. It filters on the
' hunt group and orders by switch and then hunt group.
Imports System.ComponentModel
Imports Unique.CUtil
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View

        <Serializable(),
         System.Xml.Serialization.SoapType(),
         TypeConverter(GetType(TypeConverterGeneric(Of ConfiguredSetSwitchHuntGroup))),
         DataObject(True)>
        Public Class ConfiguredSetSwitchHuntGroup
            Implements IClsDatabaseView

            ''' <summary>
            ''' The metadata ties this view to the "SetManagement" action class.
            ''' </summary>
            Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

                Dim metaProps As New MetaSchemaProperties
                metaProps.ActionClass.Add("SetManagement")

                Return metaProps
            End Function

            ''' <summary>
            ''' Each DBField pairs a source table and column with the view column name from the
            ''' Fields enum and a .NET type. Lookups through ViewFieldItem depend on those names
            ''' matching the enum.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim setMainTB = New SetMain
                Dim numberListing = New NumberPlanListing
                Dim dirLineProperties = New DirectoryLineProperties
                Dim dbFields = New DBFieldCollection
                dbFields.Add(New DBField(setMainTB.TableName, setMainTB.Fn(SetMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
                ' SwitchGUID is the only field given a relationship, taken from
                ' Switch.GUIDRelationship.
                dbFields.Add(New DBField(setMainTB.TableName, setMainTB.Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid), Switch.GUIDRelationship(Nothing)))
                dbFields.Add(New DBField(dirLineProperties.TableName, dirLineProperties.Fn(DirectoryLineProperties.Fields.Switch_Hunt_Group), Fields.Switch_Hunt_Group.ToString, GetType(System.String)))
                dbFields.Add(New DBField(numberListing.TableName, numberListing.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(System.String)))

                Return dbFields
            End Function

            ''' <summary>
            ''' Member names double as view column names. Renaming one changes the view's column and
            ''' the keys used by ViewFieldItem and Fn.
            ''' </summary>
            Public Enum Fields
                GUID
                SwitchGUID
                Switch_Hunt_Group
                Directory_Number
            End Enum

            Private Shared m_DbFields As DBFieldCollection
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' This shares m_DbFields with ViewFields. If it is still empty, reading
                    ' ViewFields fills it through GetFields, and both return the same collection.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' The lookup uses the enum member's text, for example "Directory_Number".
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Fn gives the enum member's name unchanged, for example Fn(Fields.Switch_Hunt_Group)
            ''' gives "Switch_Hunt_Group".
            ''' </summary>
            Public ReadOnly Property Fn(whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim setMainTB As New SetMain
                    Dim setButtonTB As New SetButton
                    Dim directoryLineTB As New DirectoryLine
                    Dim numberListing As New NumberPlanListing
                    Dim DirectoryLineProps As New DirectoryLineProperties
                    Dim query As New Text.StringBuilder(1500)

                    ' SQL Server accepts ORDER BY in a view only together with TOP. TOP (100)
                    ' PERCENT keeps every row while allowing the ORDER BY below.
                    query.Append("SELECT TOP (100) PERCENT ")
                    Dim hasFields As Boolean
                    For Each field In ViewFields
                        If hasFields Then query.Append(",")
                        query.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        hasFields = True
                    Next

                    query.Append(FROM)
                    ' Every join is an inner join, so a set with no button, a button with no
                    ' directory line, or a line lacking a listing or properties row is left out.
                    query.Append(SQLInnerJoin(setButtonTB.TableName, setButtonTB.Fn(SetButton.Fields.SetGUID), setMainTB.TableName, setMainTB.Fn(SetMain.Fields.GUID), True))
                    query.Append(SQLInnerJoin(setButtonTB.TableName, setButtonTB.Fn(SetButton.Fields.GUID), directoryLineTB.TableName, directoryLineTB.Fn(DirectoryLine.Fields.SetButtonGUID)))
                    query.Append(SQLInnerJoin(directoryLineTB.TableName, directoryLineTB.Fn(DirectoryLine.Fields.NumberPlanListingGUID), numberListing.TableName, numberListing.Fn(NumberPlanListing.Fields.GUID)))
                    query.Append(SQLInnerJoin(directoryLineTB.TableName, directoryLineTB.Fn(DirectoryLine.Fields.DirLinePropsGUID), DirectoryLineProps.TableName, DirectoryLineProps.Fn(DirectoryLineProperties.Fields.GUID)))
                    query.Append(WHERE)
                    ' Only directory lines that carry a switch hunt group reach the view.
                    query.Append(DirectoryLineProps.Fn(DirectoryLineProperties.Fields.Switch_Hunt_Group, True) & " IS NOT NULL")
                    ' Rows sort by switch first and then by hunt group within each switch.
                    query.Append(ORDERBY & setMainTB.Fn(SetMain.Fields.SwitchGUID, True) & ",")
                    query.Append(DirectoryLineProps.Fn(DirectoryLineProperties.Fields.Switch_Hunt_Group, True))

                    Return query.ToString
                End Get
            End Property


            Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            'ERROR! this needs to be consistent or the metadata will break
            Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

    End Class
End Namespace
