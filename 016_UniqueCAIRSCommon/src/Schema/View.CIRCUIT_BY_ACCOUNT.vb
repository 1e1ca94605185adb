' Defines a derived table for the circuit-by-account view that comes in two variants, recurring
' and one-time, chosen at construction. The constructor fixes the alias, builds the field
' collection, passes itself to a shared utility, and then builds a second collection for reference
' use. The indexer and DataFields both read the first collection.
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' Get All Circuits for the Account
    ''' </summary>
    Partial Public Class CircuitByActiveAccount
        Implements IClsDatabaseView, IClsDataDefinition
        Partial Private Class OuterApplySubQuery
            Implements IClsDataDefinition
            ''' <summary>
            ''' Builds a new metadata object on each call and registers the circuit action class of
            ''' the enclosing view.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
                Call GetMetaProperties.ActionClass.Add(CircuitByActiveAccount.Action_Circuit)
            End Function
            ''' <summary>
            ''' The parameterless form builds the recurring variant.
            ''' </summary>
            Public Sub New()
                Call Me.New(True)
            End Sub
            Public Sub New(isRecurring As Boolean)
                IsViewForRecurring = isRecurring
                ' The flag picks the alias that TableOrViewName returns: New(False) gives
                ' OuterApplyOneTime, and New(True) gives OuterApplyRecurring.
                If (isRecurring) Then ResolvedTableName = NameForRecurring Else ResolvedTableName = NameForOneTime
                AllFields = GetFields()
                ' This call runs after AllFields is assigned, so DataFields already has a value
                ' when Me is passed in. ReferenceFields comes from a separate GetFields call made
                ' afterward.
                Call Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {Me})
                ReferenceFields = GetFields()
            End Sub
            Private ReadOnly Property NameForOneTime As String = "OuterApplyOneTime"
            Private ReadOnly Property NameForRecurring As String = "OuterApplyRecurring"
            Private ReadOnly Property AllFields As DBFieldCollection
            Private ReadOnly Property ResolvedTableName As String
            Private ReadOnly Property IsViewForRecurring As Boolean
            Private ReadOnly Property ReferenceFields As DBFieldCollection
            Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
                Get
                    Return AllFields
                End Get
            End Property
            ''' <summary>
            ''' Looks fields up by the enum member's name, so each enum name used must match a key
            ''' in AllFields.
            ''' </summary>
            Default Public ReadOnly Property DBFieldItem(whichField As OuterApplySubQuery.Fields) As DBField
                Get
                    Return AllFields.Item(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
                Get
                    Return ResolvedTableName
                End Get
            End Property
        End Class
    End Class
End Class
End Namespace
