' Defines a grouped view giving, for each set, the button that holds its primary number and that
' button's lowest channel. The SELECT text is written column by column rather than generated from
' ViewFields. The aliases it produces must therefore be kept in step with the names registered in
' GetFields. Fields are cached in m_DbFields on first access through ViewFields or ViewFieldItem.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
Partial Public Class View
    Partial Public Class PrimaryBtnNumberOnConfSet
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnVal As New Meta.DBSchema.MetaSchemaProperties
            returnVal.ActionClass.Add("SetManagement")
            Return returnVal
        End Function

        ''' <summary>
        ''' Registers five fields. SetButton's Button_Number column is listed twice: once as the raw
        ''' minimum (Possible_Button_Number) and once as the chosen button (Button_Number), because
        ''' the query derives two columns from it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim viewSetButton As New SetButton
            Dim viewSetMain As New SetMain
            '
            m_DbFields = New Unique.Utilities.DBFieldCollection
            '
            m_DbFields.Add(New DBField(viewSetButton.TableName, viewSetButton.Fn(SetButton.Fields.SetGUID), Me.Fn(Fields.SetGUID), GetType(System.Guid)))
            m_DbFields.Add(New DBField(viewSetButton.TableName, viewSetButton.Fn(SetButton.Fields.Button_Number), Fields.Possible_Button_Number.ToString, GetType(System.Int32)))
            m_DbFields.Add(New DBField(viewSetMain.TableName, viewSetMain.Fn(SetMain.Fields.Primary_Number_Button), Fields.Primary_Number_Button.ToString, GetType(System.Int32)))
            m_DbFields.Add(New DBField(viewSetButton.TableName, viewSetButton.Fn(SetButton.Fields.Button_Number), Fields.Button_Number.ToString, GetType(System.Int32)))
            m_DbFields.Add(New DBField(viewSetButton.TableName, viewSetButton.Fn(SetButton.Fields.Button_Channel), Fields.Button_Channel.ToString, GetType(System.Int32))) '--- need to add channel here to fix issue where channels rollover to same button on another type
            '
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Groups SetButton rows by set and by SetMain's Primary_Number_Button, giving one row per
        ''' set that has buttons. The channel column is a correlated subquery on the same SetGUID
        ''' that repeats the Button_Number CASE, so it reads channels only from the chosen button.
        ''' For example, with rows (button 3, channel 0) and (button 3, channel 2), it returns 0.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim viewSetButton As New SetButton
                Dim viewSetMain As New SetMain
                ' Built from the table name and the enum member name directly rather than through
                ' Fn. The column is therefore referenced qualified and comes out under the name
                ' Primary_Number_Button.
                Dim MinPrimaryNumberOnConfSet = viewSetMain.TableName & "." & SetMain.Fields.Primary_Number_Button.ToString()
                '
                Dim sqlQuery As New System.Text.StringBuilder(1500)
                sqlQuery.Append("SELECT " & viewSetButton.Fn(SetButton.Fields.SetGUID))

                ' Possible_Button_Number is the smallest button number on the set, e.g. 1 for
                ' buttons 1, 2 and 3.
                sqlQuery.Append(",MIN(" & viewSetButton.Fn(SetButton.Fields.Button_Number) & ") AS " & Me.Fn(Fields.Possible_Button_Number, False))
                sqlQuery.Append("," & MinPrimaryNumberOnConfSet)
                ' Button_Number prefers the set's own Primary_Number_Button and falls back to the
                ' smallest button. With buttons 1, 2 and 3 and a primary of 3 the result is 3, and
                ' with no primary set it is 1.
                sqlQuery.Append(",CASE WHEN (" & MinPrimaryNumberOnConfSet & ") IS NOT NULL " & "THEN (" & MinPrimaryNumberOnConfSet & ") " & "ELSE MIN(" & viewSetButton.Fn(SetButton.Fields.Button_Number) & ") END AS " & Me.Fn(Fields.Button_Number, False))
                ' The channel is the lowest one of the button that Button_Number picked.
                sqlQuery.Append(",(SELECT MIN(b." & viewSetButton.Fn(SetButton.Fields.Button_Channel) & ") FROM " & viewSetButton.TableName & " b WHERE b." & viewSetButton.Fn(SetButton.Fields.SetGUID) & " = " & viewSetButton.Fn(SetButton.Fields.SetGUID, True) & " AND b." & viewSetButton.Fn(SetButton.Fields.Button_Number) & " = CASE WHEN (" & MinPrimaryNumberOnConfSet & ") IS NOT NULL " & "THEN (" & MinPrimaryNumberOnConfSet & ") " & "ELSE MIN(" & viewSetButton.Fn(SetButton.Fields.Button_Number, True) & ") END) AS " & Me.Fn(Fields.Button_Channel, False))         'Need to add this to avoid issue where channel rolls over to same button new type#
                '
                sqlQuery.Append(FROM & viewSetButton.TableName)
                ' The inner join keeps only buttons whose SetGUID matches a SetMain row.
                sqlQuery.Append(INNERJOIN & viewSetMain.TableName & [ON])
                sqlQuery.Append(viewSetButton.Fn(SetButton.Fields.SetGUID, True) & EQUAL & viewSetMain.Fn(SetMain.Fields.GUID, True))
                ' Primary_Number_Button must be in the GROUP BY because it is selected without an
                ' aggregate.
                sqlQuery.Append(GROUPBY & viewSetButton.Fn(SetButton.Fields.SetGUID, False) & "," & viewSetMain.Fn(SetMain.Fields.Primary_Number_Button, False))
                '
                Return sqlQuery.ToString
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Returns the enum member name. With includeViewName, the literal prefix
        ''' "PrimaryBtnNumberOnConfSet." is added rather than ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As View.PrimaryBtnNumberOnConfSet.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then Return "PrimaryBtnNumberOnConfSet." & whichField.ToString Else Return whichField.ToString
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.PrimaryBtnNumberOnConfSet.Fields) As DBField
            Get
                ' Triggers GetFields through ViewFields on first use, then looks the field up by
                ' enum name.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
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
