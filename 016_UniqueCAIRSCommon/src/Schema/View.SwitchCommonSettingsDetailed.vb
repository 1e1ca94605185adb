' Builds the SELECT text for a view that pairs each common switch setting with its setting
' definition. GetFields lists the columns into a shared cache, which ViewFields and ViewFieldItem
' read. CreateViewSelectQueryText loops over the cached fields to write the SELECT clause and adds
' a single inner join with no WHERE clause. Unlike the global settings view, no switch table is
' joined and there is no SwitchGUID column.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class SwitchCommonSettingsDetailed
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        ''' <summary>
        ''' Tags the view with the "Switch" action class in a new set of meta properties on every
        ''' call.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function
        '''''''''''''''''''''''''''''''''''''''''''''''''
        ' This is just a sql field and table-driven view comes from the fields
        '''''''''''''''''''''''''''''''''''''''''''''''''
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim defschema As New SwitchSettingDefinition
                Dim settingschema As New SwitchCommonSetting
                Dim first As Boolean
                Dim field As DBField
                '-------------------------------------------------------------------------
                ' From the schema, build the query out manually rather than use the 
                ' shortcut.
                '-------------------------------------------------------------------------

                ' Create the SELECT clause using the local view fields
                ' ((( SELECT opid AS opid, ms.... AS ... FROM )))
                Dim sb As New System.Text.StringBuilder(1500)
                sb.Append("SELECT ")
                ' The flag turns True after the first field, so every later field is preceded by a
                ' comma; fields a and b give "SELECT a,b".
                first = False
                For Each field In ViewFields
                    If first Then sb.Append(",")
                    sb.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    first = True
                Next

                ' Add the INNER JOIN
                sb.Append(FROM & settingschema.TableName & INNERJOIN & defschema.TableName & [ON] & settingschema.Fn(SwitchCommonSetting.Fields.SettingGUID, True))
                ' Only the inner join on SettingGUID = definition GUID is added. Setting rows with
                ' no matching definition drop out, and every other row is returned because there
                ' is no filter.
                sb.Append(EQUAL & defschema.Fn(SwitchSettingDefinition.Fields.GUID, True))
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the Fields member's name, which is the column alias in the view;
        ''' Fields.Initial_Value gives "Initial_Value".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields) As String

            Get
                Return whichField.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Builds the field list on first use and then returns the same Shared collection to every
        ''' instance and caller.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Private Shared m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Lists the eight view columns in SELECT order, each with its source table, source column,
        ''' enum-name alias and .NET type. The local m_DbFields shadows the shared cache, so only
        ''' ViewFields stores the result.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim defschema As New SwitchSettingDefinition
            Dim settingschema As New SwitchCommonSetting
            Dim m_DbFields As New DBFieldCollection

            m_DbFields.Add(New DBField(defschema.TableName, defschema.Fn(SwitchSettingDefinition.Fields.Setting_Category), Fields.Setting_Category.ToString, GetType(String)))
            m_DbFields.Add(New DBField(defschema.TableName, defschema.Fn(SwitchSettingDefinition.Fields.Setting_Name), Fields.Setting_Name.ToString, GetType(String)))
            ' SettingGUID is typed as Guid and Setting_Type as Integer, both from the common
            ' setting table; the remaining text columns come from the definition table.
            m_DbFields.Add(New DBField(settingschema.TableName, settingschema.Fn(SwitchCommonSetting.Fields.SettingGUID), Fields.SettingGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(settingschema.TableName, settingschema.Fn(SwitchCommonSetting.Fields.Setting_Type), Fields.Setting_Type.ToString, GetType(Integer)))
            m_DbFields.Add(New DBField(settingschema.TableName, settingschema.Fn(SwitchCommonSetting.Fields.Initial_Value), Fields.Initial_Value.ToString, GetType(String)))
            m_DbFields.Add(New DBField(defschema.TableName, defschema.Fn(SwitchSettingDefinition.Fields.Description), Fields.Description.ToString, GetType(String)))
            m_DbFields.Add(New DBField(defschema.TableName, defschema.Fn(SwitchSettingDefinition.Fields.Help), Fields.Help.ToString, GetType(String)))
            m_DbFields.Add(New DBField(defschema.TableName, defschema.Fn(SwitchSettingDefinition.Fields.Data_Type), Fields.Data_Type.ToString, GetType(String)))

            Return m_DbFields
        End Function


        ''' <summary>
        ''' Fetches one column by its enum name, filling the shared cache through ViewFields first
        ''' when it is still empty.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) = True Then m_DbFields = Me.ViewFields
                Return m_DbFields(whichField.ToString())
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names are the view's column aliases and the field-collection keys, so renaming
        ''' one renames the view column.
        ''' </summary>
        Public Enum Fields
            Setting_Category
            Setting_Name
            SettingGUID
            Setting_Type
            Initial_Value
            Description
            Help
            Data_Type
        End Enum
    End Class
End Class
End Namespace
