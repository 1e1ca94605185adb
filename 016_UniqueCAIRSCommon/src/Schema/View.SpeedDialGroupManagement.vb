' Describes a speed dial group management view built on top of the SetManagementList view.
' GetFields defines five columns read from SetManagementList and caches them in m_DbFields through
' ViewFields. CreateViewSelectQueryText lists those columns and chains inner joins from
' SetManagementList to SetButton, DirectoryLine and SpeedDialGroup. The default Fn property lets
' callers index an instance by a Fields value to get the column alias, which is also the key
' ViewFieldItem looks up.
Option Strict On

Imports Unique.Utilities
Imports System.Text
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View
    Partial Public Class SpeedDialGroupManagement
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        ' List of Property Groups in which this schema is relevant
        Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mySchemaProperties As New MetaSchemaProperties
            ' Only the Switch action class is tagged for this view.
            mySchemaProperties.ActionClass.Add("Switch")
            Return mySchemaProperties
        End Function

        ''' <summary>
        ''' Being the default property, instance(Fields.Port_Number) returns the string
        ''' "Port_Number".
        ''' </summary>
        Default Public Shadows ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Public Shadows ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Going through ViewFields fills the cache first, so a lookup made before any
                ' other access still finds the fields.
                If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields()
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property


        ''' <summary>
        ''' Every selected column comes from SetManagementList, so the joined tables only narrow
        ''' which rows are returned.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim managementList As View.SetManagementList
                Dim sb As SetButton
                Dim dl As DirectoryLine
                Dim f As SpeedDialGroup

                Dim myBuilder As New System.Text.StringBuilder(1500)
                Dim fld As DBField
                Dim isFirstPass As Boolean


                managementList = New View.SetManagementList
                sb = New SetButton
                dl = New DirectoryLine
                f = New SpeedDialGroup

                myBuilder.Append("SELECT ")
                For Each fld In ViewFields
                    ' isFirstPass is True after the first field, so commas go only between fields.
                    If isFirstPass Then myBuilder.Append(",")
                    myBuilder.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    isFirstPass = True
                Next
                ' Each join step links one table's GUID to the next table's foreign key, using the
                ' True overloads of the SetManagementList indexer and Fn.
                myBuilder.Append(FROM & managementList.ViewName & INNERJOIN & sb.TableName & [ON] & managementList(View.SetManagementList.Fields.GUID, True))
                myBuilder.Append(EQUAL & sb.Fn(SetButton.Fields.SetGUID, True) & INNERJOIN & dl.TableName & [ON])
                myBuilder.Append(sb.Fn(SetButton.Fields.GUID, True) & EQUAL & dl.Fn(DirectoryLine.Fields.SetButtonGUID, True) & INNERJOIN)
                ' There is no WHERE clause; with inner joins, only sets that have a button, a
                ' directory line and a speed dial group for that line yield rows, and a line with
                ' several groups yields one row per group.
                myBuilder.Append(f.TableName & [ON] & dl.Fn(DirectoryLine.Fields.GUID, True) & EQUAL & f.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True))

                Return myBuilder.ToString

            End Get
        End Property

        ' Creates the set of DBFields that define the view
        Public Shadows ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ' Creates the DbFields necessary for this TableView object
        Private Function GetFields() As DBFieldCollection
            Dim managementList As View.SetManagementList
            Dim sw As SwitchHuntGroup
            Dim sm As SwitchHuntGroupMember

            managementList = New View.SetManagementList
            sw = New SwitchHuntGroup
            sm = New SwitchHuntGroupMember

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(managementList.ViewName, managementList(View.SetManagementList.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
            ' The Number column of SetManagementList is exposed under the alias Speed_Dial_Name.
            m_DbFields.Add(New DBField(managementList.ViewName, managementList(View.SetManagementList.Fields.Number), Fields.Speed_Dial_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(managementList.ViewName, managementList(View.SetManagementList.Fields.Port_Number), Fields.Port_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(managementList.ViewName, managementList(View.SetManagementList.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
            ' SwitchType is typed as Integer, while the GUID columns are Guid and the rest are
            ' strings.
            m_DbFields.Add(New DBField(managementList.ViewName, managementList(View.SetManagementList.Fields.SwitchType), Fields.SwitchType.ToString, GetType(Integer)))

            ' Add additional fields at the end
            Return m_DbFields
        End Function

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' The member names are the aliases used when the fields are built, so renaming one changes
        ''' the view's column name.
        ''' </summary>
        Public Enum Fields
            GUID
            Speed_Dial_Name
            Port_Number
            SwitchGUID
            SwitchType
            SPEEDDIALGROUPNAME
        End Enum
    End Class
End Class
End Namespace
