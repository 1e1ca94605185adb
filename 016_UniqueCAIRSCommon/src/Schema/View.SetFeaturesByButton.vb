' Defines a view that pairs each set button's columns with the switch feature GUIDs linked to it
' through SetButtonFeatures. GetFields builds the six-column list, and ViewFields caches it in
' m_DbFields. CreateViewSelectQueryText turns that list into a select clause and follows it with
' the two-table join built by ADOMod.SQLInnerJoin.
Imports System.Text
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class SetFeaturesByButton
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Methods"
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties

            props.ActionClass.Add("Switch")

            Return props
        End Function
        ''' <summary>
        ''' Each column is taken through its source table's default property and added under this
        ''' view's alias. Five columns come from SetButton, and only SwitchFeatureGUID comes from
        ''' SetButtonFeatures.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim m As New SetButton
            Dim pln As New SetButtonFeatures
            Dim fieldList As New Utilities.DBFieldCollection

            fieldList.Add(m(SetButton.Fields.GUID), Fields.GUID.ToString)
            fieldList.Add(m(SetButton.Fields.SetGUID), Fields.SetGUID.ToString)
            fieldList.Add(m(SetButton.Fields.Button_Number), Fields.Button_Number.ToString)
            fieldList.Add(m(SetButton.Fields.Button_Type), Fields.Button_Type.ToString)
            fieldList.Add(m(SetButton.Fields.Button_Channel), Fields.Button_Channel.ToString)
            fieldList.Add(pln(SetButtonFeatures.Fields.SwitchFeatureGUID), Fields.SwitchFeatureGUID.ToString)

            Return fieldList
        End Function
#End Region

#Region "Properties"
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim sb As New StringBuilder(1024)
                Dim btn As New SetButton
                Dim plb As New SetButtonFeatures

                ' Only the column part comes from CreateSelectClause; everything after FROM comes
                ' from the single SQLInnerJoin call.
                sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                sb.Append(FROM)
                ' Joins SetButton.GUID to SetButtonFeatures.SetButtonGUID. A button linked to
                ' three features therefore gives three rows with the same button columns and
                ' different SwitchFeatureGUID values. Here the column names are passed with Fn's
                ' second argument False.
                sb.Append(Unique.Utilities.ADOMod.SQLInnerJoin(btn.TableName, btn.Fn(SetButton.Fields.GUID, False), plb.TableName, plb.Fn(SetButtonFeatures.Fields.SetButtonGUID, False), True))

                Return sb.ToString
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.SetGUID, True) gives "SetFeaturesByButton.SetGUID"; the prefix is a fixed
        ''' string, not ViewName.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "SetFeaturesByButton." & whichField.ToString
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
        ''' <summary>
        ''' Looks a column up by alias; SetMainGUID is in Fields but is not in the list GetFields
        ''' builds.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region

        Public Enum Fields
            GUID
            SetGUID
            Button_Number
            Button_Type
            Button_Channel
            SwitchFeatureGUID
            SetMainGUID
        End Enum
    End Class


End Class
End Namespace
