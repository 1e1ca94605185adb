' Builds the SELECT text for a view that ties TCO records to their subscribers. The link table is
' inner-joined to the subscriber table on SubscriberGUID = GUID and then right outer joined to the
' TCO table on TCOGUID = GUID, with the columns taken from Me.ViewFields through
' CreateSelectClause.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class TCOSubMain
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Subscribers")
            Return props
        End Function
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim tcosubscriberschema As New TCOSubscribers
                Dim subscriberschema As New SubscriberMain
                Dim tcoschema As New TCOMain

                Dim sb As New System.Text.StringBuilder(1500)

                ' Create the SELECT clause
                ' ((( SELECT opid AS opid, ms.... AS ... FROM )))
                sb.Append(CreateSelectClause(Me.ViewFields, databaseType))
                ' Because the TCO table is on the right of the outer join, a TCO row with no
                ' subscriber links can still appear, with its link and subscriber columns null.
                sb.Append(FROM)

                ' Add the inner joins
                sb.Append(SQLInnerJoin(tcosubscriberschema.TableName, tcosubscriberschema.Fn(TCOSubscribers.Fields.SubscriberGUID), subscriberschema.TableName, subscriberschema.Fn(SubscriberMain.Fields.GUID), True))

                ' Add the RIGHT OUTER JOIN
                sb.Append(SQLRightOuterJoin(tcosubscriberschema.TableName, tcosubscriberschema.Fn(TCOSubscribers.Fields.TCOGUID), tcoschema.TableName, tcoschema.Fn(TCOMain.Fields.GUID)))
                
                Return sb.ToString

            End Get
        End Property
        ''' <summary>
        ''' With includeViewName True, the alias is prefixed by the fixed text "TCOSubMain"; for any
        ''' member X, Fn(X, True) gives "TCOSubMain.X", and without the flag it gives just "X".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "TCOSubMain" & "." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

    End Class


End Class

End Namespace
