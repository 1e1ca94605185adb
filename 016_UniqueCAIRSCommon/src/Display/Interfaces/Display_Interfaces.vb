' Base types for display classes that map a display key to a display item, and for items that
' carry a typed data-definition schema. DisplayClassBase asks its subclass's GetDisplayItemClass
' for the item matching a key and forwards schema filling, auto-fill fields, recent-list primary
' fields and excludable fields to it. The three lookup methods turn any failure into an empty
' result. DisplayItemBase(Of S) owns one schema of type S per item and keeps extra schemas of
' other types on request.
Option Explicit On
Option Strict On

Imports System.Collections.Generic
Imports Unique.Utilities

Namespace Display.Interfaces
Public MustInherit Class DisplayClassBase
    Implements IDisplayClass
    Public MustOverride ReadOnly Property Description As String Implements IDisplayClass.Description
    Public MustOverride ReadOnly Property DisplayClassName As String Implements IDisplayClass.DisplayClassName
    Public MustOverride Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String) Implements IDisplayClass.FillDisplaySchema

    ''' <summary>
    ''' Works only when a subclass overrides GetDisplayItemClass. A class without display item
    ''' classes (IsDisplayItemClassSupported False) has no item to fill and fills its own fields.
    ''' </summary>
    Protected Sub FillDisplaySchemaDefault(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        If Me.IsDisplayItemClassSupported = False Then Return
        ' Needs a non-Nothing item from the subclass; with no catch here, a Nothing result or a
        ' failing Fill reaches the caller, unlike the lookup methods below.
        Dim oSubClass As DisplayItemBase = Me.GetDisplayItemClass(displayKey)
        oSubClass.Fill(displaySchema, displayKey)
    End Sub

    ''' <summary>
    ''' Defaults to DisplayClassName; override only when a different label is wanted.
    ''' </summary>
    Public Overridable ReadOnly Property FriendlyName As String Implements IDisplayClass.FriendlyName
        Get
            Return DisplayClassName
        End Get
    End Property
    ''' <summary>
    ''' GetRecentListPrimaryFields and GetExcludableFieldList ignore this flag and still ask for an
    ''' item.
    ''' </summary>
    Protected Overridable ReadOnly Property IsDisplayItemClassSupported As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' The base returns Nothing, so a subclass that does not override this gets empty results from
    ''' the three lookup methods, whose catch blocks absorb the null dereference.
    ''' </summary>
    Public Overridable Function GetDisplayItemClass(displayKey As String) As DisplayItemBase Implements IDisplayClass.GetDisplayItemClass
        Return Nothing
    End Function

    ''' <summary>
    ''' For GetDisplayItemClass overrides to call on a key they do not handle; the message is the
    ''' key followed by this class's DisplayClassName.
    ''' </summary>
    Protected Sub ThrowDisplayItemClassNotFoundException(displayKey As String)
        Throw New ApplicationException(displayKey + " Not implemented in display class, " & Me.DisplayClassName)
    End Sub

    ''' <summary>
    ''' Any exception, from an unknown key or from the item itself, yields an empty dictionary, so
    ''' callers cannot tell a failed lookup from an item with no auto-fill fields.
    ''' </summary>
    Public Function GetAutoFillFields(displayKey As String) As Dictionary(Of String, DisplayItemBase.AutoFillField)
        Try
            ' When a subclass overrides IsDisplayItemClassSupported to return False, this skips
            ' the item-class lookup, as FillDisplaySchemaDefault does.
            If Me.IsDisplayItemClassSupported = False Then Return New Dictionary(Of String, DisplayItemBase.AutoFillField)
            Dim oSubClass As DisplayItemBase = Me.GetDisplayItemClass(displayKey)
            Dim returnAutoFieldList As Dictionary(Of String, DisplayItemBase.AutoFillField) = oSubClass.GetAutoFillFields()
            Return returnAutoFieldList
        Catch ex As Exception
            Return New Dictionary(Of String, DisplayItemBase.AutoFillField)
        End Try

    End Function

    Public Function GetRecentListPrimaryFields(displayKey As String) As DisplayItemBase.PrimaryFieldClass
        Try
            Dim oSubClass As DisplayItemBase = Me.GetDisplayItemClass(displayKey)
            Dim returnAutoFieldList As DisplayItemBase.PrimaryFieldClass = oSubClass.RecentListPrimaryFields()
            Return returnAutoFieldList
        Catch ex As Exception
            Return New DisplayItemBase.PrimaryFieldClass
        End Try
    End Function

    ''' <summary>
    ''' Overridable so a display class can supply its list without an item; the base returns an
    ''' empty list on any failure.
    ''' </summary>
    Public Overridable Function GetExcludableFieldList(displayKey As String) As List(Of String)
        Try
            Dim oSubClass As DisplayItemBase = Me.GetDisplayItemClass(displayKey)
            Dim returnExcludableFieldList As List(Of String) = oSubClass.GetExcludableFieldList()
            Return returnExcludableFieldList
        Catch ex As Exception
            Return New List(Of String)
        End Try
    End Function

End Class
''' <summary>
''' Display item bound to one schema type S; the New constraint lets each item create its own S when
''' it is constructed.
''' </summary>
Public MustInherit Class DisplayItemBase(Of S As {New, IClsDataDefinition})
    Inherits DisplayItemBase

    Protected m_schema As S = New S()

    Public Sub New()
    End Sub

    Public Function SchemaRef() As S
        Return m_schema
    End Function

    ''' <summary>
    ''' Keyed by schema type and created only when SchemaRef(Of T) first needs a type other than S.
    ''' </summary>
    Private m_otherSchemas As Dictionary(Of Type, IClsDataDefinition)

    ''' <summary>
    ''' The schema object of type T: this item's own schema when it is a T, otherwise a T built on
    ''' first use and kept for this item.
    ''' </summary>
    Public Function SchemaRef(Of T As {New, IClsDataDefinition})() As T
        ' Casting through Object is needed because a value of type parameter S cannot be converted
        ' straight to type parameter T.
        If TypeOf m_schema Is T Then Return DirectCast(DirectCast(m_schema, Object), T)
        If m_otherSchemas Is Nothing Then m_otherSchemas = New Dictionary(Of Type, IClsDataDefinition)
        Dim other As IClsDataDefinition = Nothing
        ' Builds at most one T per item; later calls return the cached instance.
        If Not m_otherSchemas.TryGetValue(GetType(T), other) Then
            other = New T()
            m_otherSchemas.Add(GetType(T), other)
        End If
        Return DirectCast(other, T)
    End Function
    ''' <summary>
    ''' Lets code holding only the non-generic DisplayItemBase reach the same schema that SchemaRef
    ''' returns.
    ''' </summary>
    Public Overrides ReadOnly Property GetSchema() As IClsDataDefinition
        Get
            Return m_schema
        End Get
    End Property
End Class

End Namespace
