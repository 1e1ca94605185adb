' Defines a grouped view giving, for each set-type-by-switch row and its switch, the lowest and
' highest virtual button numbers defined for that set type on the switch's own type.
' CreateViewSelectQueryText walks ViewFields and swaps the MinBtnNumber and MaxBtnNumber entries
' for MIN and MAX aggregates. It emits every other entry as a plain column, then appends the joins
' and GROUP BY. OutOfRangeButtons joins this view to find buttons outside the range.
Option Strict On
Option Explicit On

Imports System.Text
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class MinAndMaxBtnNumberPerSetPerSwitch : Implements IClsDatabaseView
        ''' <summary>
        ''' returns the minimum and maximum button numbers for each Set type by switch
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText _
           (ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get


                Dim clsSwitchSetTypes As New View.SetTypeBySwitchGUID


                Dim clsAssoc As New SetTypeBySwitchType
                Dim clsVirtualButton As New SetTypeVirtualButton
                Dim clsSwitches As New Switch

                ' isNotFirstItem starts False, so a comma goes before every field except the
                ' first.
                Dim isNotFirstItem As Boolean
                Dim sb As New System.Text.StringBuilder(1024)
                sb.Append("SELECT DISTINCT ")

                For Each fld As DBField In ViewFields

                    If isNotFirstItem Then sb.Append(",")

                    ' Fields are matched by NameInView. For example, virtual buttons numbered 3, 7
                    ' and 12 in one group give MinBtnNumber 3 and MaxBtnNumber 12.
                    If fld.NameInView = Fields.MaxBtnNumber.ToString Then
                        sb.Append(" MAX(" & clsVirtualButton.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, True) & " ) AS " & Fields.MaxBtnNumber.ToString)
                    ElseIf fld.NameInView = Fields.MinBtnNumber.ToString Then
                        sb.Append(" MIN(" & clsVirtualButton.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, True) & " ) AS " & Fields.MinBtnNumber.ToString)
                    Else
                        ' A column written here is not aggregated, so it must also be listed in
                        ' the GROUP BY below or the database rejects the query.
                        sb.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    End If

                    isNotFirstItem = True

                Next

                ' Joins the SetTypeBySwitchGUID view to SetTypeBySwitchType on GUID = SetTypeGUID,
                ' then to SetTypeVirtualButton, then to Switch. The extra SwitchType = Switch_Type
                ' condition limits the buttons to those defined for the switch's own type.
                sb.Append(FROM)
                sb.Append(clsSwitchSetTypes.ViewName & INNERJOIN & clsAssoc.TableName & [ON] & clsSwitchSetTypes.Fn(SetTypeBySwitchGUID.Fields.GUID, True))
                sb.Append(EQUAL & clsAssoc.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True) & INNERJOIN & clsVirtualButton.TableName & [ON])
                sb.Append(clsAssoc.Fn(SetTypeBySwitchType.Fields.GUID, True) & EQUAL & clsVirtualButton.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, True))
                sb.Append(INNERJOIN & clsSwitches.TableName & [ON] & clsSwitchSetTypes.Fn(SetTypeBySwitchGUID.Fields.SwitchGUID, True) & EQUAL)
                sb.Append(clsSwitches.Fn(Switch.Fields.GUID, True) & [AND] & clsAssoc.Fn(SetTypeBySwitchType.Fields.SwitchType, True) & EQUAL)
                sb.Append(clsSwitches.Fn(Switch.Fields.Switch_Type, True))
                sb.Append(GROUPBY & clsSwitchSetTypes.Fn(SetTypeBySwitchGUID.Fields.GUID, True) & "," & clsSwitchSetTypes.Fn(SetTypeBySwitchGUID.Fields.SwitchGUID, True))

                Return sb.ToString

            End Get
        End Property

#Region " ViewFields "

        ''' <summary>
        ''' Builds the name from the enum member alone; Fn(Fields.MinBtnNumber, True) gives
        ''' "MinAndMaxBtnNumberPerSetPerSwitch.MinBtnNumber".
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String

            Get
                If includeViewName Then
                    Return "MinAndMaxBtnNumberPerSetPerSwitch." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get

        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

#End Region

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class


End Class
End Namespace
