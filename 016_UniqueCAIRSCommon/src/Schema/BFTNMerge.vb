' Defines a view that collapses the rows of the SetButtonBFTN table into one row per
' SetButtonGUID, with all of that button's BFTN values joined into one comma-separated string.
' GetFields describes the two output columns, ViewFields caches that description on first use, and
' ViewFieldItem and Fn resolve a column by its Fields enum name. CreateViewSelectQueryText builds
' the SQL Server text that produces the rows. GetMetaProperties tags the view with the
' SetManagement action class.
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ErrorHandling
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Schema.View
Imports System.Text
Imports Unique.Cairs.Common.Schema.[Structure]

Namespace Schema


    Partial Public Class View


        Partial Public Class BFTNMerge
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim ThisTableDef = New Unique.Meta.DBSchema.MetaSchemaProperties
                ThisTableDef.ActionClass.Add("SetManagement")
                Return ThisTableDef
            End Function

            ''' <summary>
            ''' Each DBField pairs a SetButtonBFTN column with an output name taken from the Fields
            ''' enum, so the names in the view match the enum text that ViewFieldItem looks up.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim SBBFTN As New SetButtonBFTN
                Dim fieldCollection As New DBFieldCollection

                fieldCollection.Add(New DBField(SBBFTN.TableName, SBBFTN.Fn(SetButtonBFTN.Fields.SetButtonGUID), Fields.SetButtonGUID.ToString, GetType(System.Guid)))
                fieldCollection.Add(New DBField(SBBFTN.TableName, SBBFTN.Fn(SetButtonBFTN.Fields.BFTN), Fields.BFTN.ToString, GetType(System.String)))

                Return fieldCollection

            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim SBBFTN As New SetButtonBFTN

                    Dim Results As New StringBuilder(1024)
                    ' CROSS APPLY with FOR XML PATH('') concatenates every BFTN for the row's
                    ' SetButtonGUID as 'value,' pieces. SUBSTRING from position 0 with the full
                    ' length returns one character fewer, which drops the trailing comma: 'A,B,'
                    ' (length 4) becomes 'A,B'. Every source row with the same GUID yields the
                    ' same string, so DISTINCT leaves one row per GUID.
                    Results.Append(" SELECT DISTINCT " & Fields.SetButtonGUID.ToString & ",substring(Consolidated_BFTN,0,len(Consolidated_BFTN)) AS " & SBBFTN.Fn(SetButtonBFTN.Fields.BFTN))
                    Results.Append(FROM)
                    Results.Append(SBBFTN.TableName)
                    Results.Append(" table1 CROSS APPLY")
                    Results.Append(" ( SELECT " & SBBFTN.Fn(SetButtonBFTN.Fields.BFTN) & " + ','")
                    Results.Append(FROM & SBBFTN.TableName & " table2")
                    Results.Append(" WHERE table2." & SBBFTN.Fn(SetButtonBFTN.Fields.SetButtonGUID))
                    Results.Append(" = table1." & SBBFTN.Fn(SetButtonBFTN.Fields.SetButtonGUID))
                    Results.Append(" FOR XML PATH('')) D (Consolidated_BFTN)")

                    Return Results.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum name, prefixed with 'BFTNMerge.' when includeViewName is True, e.g.
            ''' Fields.BFTN gives 'BFTNMerge.BFTN'.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "BFTNMerge." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Field list built once by GetFields and then shared by ViewFields and ViewFieldItem.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Reading ViewFields fills the cache when it is still empty, so the lookup by
                    ' enum name also works on the first call.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Enum Fields
                SetButtonGUID
                BFTN
            End Enum
        End Class

    End Class

End Namespace
