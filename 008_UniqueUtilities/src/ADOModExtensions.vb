Option Strict On
Option Explicit On

Imports System.Data
Imports System.Runtime.CompilerServices

''' <summary>
''' The ADOMod helpers that schema classes call on the table or data set itself, e.g.
''' dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.GUID)). Each one hands over to the
''' ADOMod method of the same name.
''' </summary>
''' <remarks>
''' A project that imports both Unique.Utilities and Unique.Utilities.ADOMod finds an unqualified
''' CreateUNIQUEConstraint, CreateIndexNonUnique or CreateForeignKey here rather than in ADOMod, so
''' every ADOMod overload of those names has its counterpart here.
''' </remarks>
Public Module ADOModExtensions

    Public Sub CreateUNIQUEConstraint(ByVal args As ADOMod.BuildConstraintArgs)
        ADOMod.CreateUNIQUEConstraint(args)
    End Sub

    <Extension()>
    Public Sub CreateUNIQUEConstraint(ByVal tblNew As DataTable, ByVal ParamArray fieldsToIndex() As String)
        ADOMod.CreateUNIQUEConstraint(tblNew, fieldsToIndex)
    End Sub

    <Extension()>
    Public Sub CreateUNIQUEConstraint(ByVal tblNew As DataTable, ByVal fieldsToIndex() As String, ByVal indexNulls As Boolean, Optional ByVal customName As String = Nothing)
        ADOMod.CreateUNIQUEConstraint(tblNew, fieldsToIndex, indexNulls, customName)
    End Sub

    Public Sub CreateIndexNonUnique(ByVal args As ADOMod.BuildIndexArgs)
        ADOMod.CreateIndexNonUnique(args)
    End Sub

    <Extension()>
    Public Sub CreateIndexNonUnique(ByVal tblNew As DataTable, ByVal ParamArray fieldsToIndex() As String)
        ADOMod.CreateIndexNonUnique(tblNew, fieldsToIndex)
    End Sub

    <Extension()>
    Public Sub CreateIndexNonUnique(ByVal tblNew As DataTable, ByVal fieldsToIndex() As String, ByVal customIndexName As String)
        ADOMod.CreateIndexNonUnique(tblNew, fieldsToIndex, customIndexName)
    End Sub

    <Extension()>
    Public Sub CreateForeignKey(ByVal dsMain As DataSet,
                                ByVal mainTableName As String,
                                ByVal relatedTableName As String,
                                ByVal fieldToIndex As String,
                                ByVal relatedField As String,
                                Optional ByVal deleteRule As Rule = Rule.None,
                                Optional ByVal customName As String = "",
                                Optional ByVal updateRule As Rule = Rule.Cascade)
        ADOMod.CreateForeignKey(dsMain, mainTableName, relatedTableName, fieldToIndex, relatedField, deleteRule, customName, updateRule)
    End Sub

End Module
