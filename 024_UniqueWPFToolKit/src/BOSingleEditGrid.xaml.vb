' Shows one business object as a list of edit fields, one per visible display field. Assigning
' DataSource raises BeforeDataSourceChanged, empties the list and forgets any pending load. A null
' or string value leaves the list empty, and any value that is not a business binding source
' throws. Otherwise a DisplayLoader fetches asynchronously, and its completion callback adds a
' BOSingleEditField for each visible field of the chosen record and lays them out in columns.
Imports System.ComponentModel
Imports Unique.CoreBase.MVPBase
Imports Unique.WPFToolKit.Root.Binding
Imports WelbeNex.BO
Imports System.Windows
Imports Unique.CoreBase.Exceptions
Imports WelbeNex.BO.Customization

Public Class BOSingleEditGrid
    Implements IDataSourceTarget
    ''' <summary>
    ''' Passed to DisplayLoader and handed back as the async result. Its object identity ties a
    ''' callback to its request, and SingleRecord holds the row the fields bind to.
    ''' </summary>
    Private Class DisplayLoadParams
        Implements IDisplayLoadParamsBase

        Public Property BindingLoader() As WelbeNex.BO.Customization.IDisplayCustomization Implements IDisplayLoadParamsBase.BindingLoader
        Public Property HeaderInfo() As List(Of WelbeNex.BO.Customization.IDisplayFieldBindingInfo) Implements IDisplayLoadParamsBase.HeaderInfo
        Public Property BusinessObject As Base.IBusinessBase Implements IDisplayLoadParamsBase.BusinessObject
        Public Property SingleRecord As Object
    End Class

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ClearDataSource()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Event AfterDataSourceChanged(sender As Object, e As DataSourceEventArgs) Implements IDataSourceTarget.AfterDataSourceChanged
    Public Event BeforeDataSourceChanged(sender As Object, e As DataSourceEventArgs) Implements IDataSourceTarget.BeforeDataSourceChanged

    ''' <summary>
    ''' Starts as an empty string, which IsDataSourceEmpty treats as no source, matching the
    ''' DefaultValue attribute.
    ''' </summary>
    Private m_dataSource As Object = String.Empty
    <System.ComponentModel.DefaultValue("")>
    Public Property DataSource() As Object Implements IDataSourceTarget.DataSource
        Get
            Return m_dataSource
        End Get
        Set(value As Object)
            Dim e As New DataSourceEventArgs(value)
            RaiseEvent BeforeDataSourceChanged(Me, e)
            ' If SetDataSource throws for an unusable value, the stored value stays unchanged and
            ' AfterDataSourceChanged is not raised.
            SetDataSource(value)
            m_dataSource = value
            RaiseEvent AfterDataSourceChanged(Me, e)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
  Public Property ParentView() As IStandardView

    ''' <summary>
    ''' Parameters of the latest fetch. Every source change clears or replaces them, so callbacks
    ''' from older fetches are ignored.
    ''' </summary>
    Private m_pendingLoad As DisplayLoadParams

    Private Sub ClearDataSource()
        m_pendingLoad = Nothing
        Me.LstItems.Items.Clear()
    End Sub

    Private Sub SetDataSource(newBindingObject As Object)
        ClearDataSource()
        CreateColumns(newBindingObject)
    End Sub

    Private Sub CreateColumns(newBindingObject As Object)
        If IsDataSourceEmpty(newBindingObject) Then Return
        If TryCreateColumnsForBusinessObject(newBindingObject) Then Return

        Throw New InvalidDataException("Binding object is not a valid business object.  Only business objects can be bound in this context.")
    End Sub

    Private Function IsDataSourceEmpty(newBindingObject As Object) As Boolean
        If newBindingObject Is Nothing Then
            Return True
        ElseIf TypeOf (newBindingObject) Is String Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function TryCreateColumnsForBusinessObject(newBindingObject As Object) As Boolean
        Dim boParams As New DisplayLoadParams
        ' When the value is not a business binding source, the function falls through and returns
        ' the default False, which makes CreateColumns throw.
        If Not DisplayLoader.TryGetBusinessBindingSource(newBindingObject, boParams) Then
        Else
            boParams.SingleRecord = GetSingleRecordFromBusinessBase(boParams.BusinessObject)
            Dim loader As New DisplayLoader
            ' Recorded before the fetch starts so the completion callback can match its result
            ' against it.
            m_pendingLoad = boParams
            loader.FetchAsync(boParams, ParentView, AddressOf Me.DisplayLoader_RunWorkerCompletedSuccessfully)
            Return True
        End If
    End Function


    ''' <summary>
    ''' For a list, binds to its first element, or Nothing when the list has none; any other
    ''' business object is its own record.
    ''' </summary>
    Private Function GetSingleRecordFromBusinessBase(boObject As Base.IBusinessBase) As Object
        Dim listObj = TryCast(boObject, IEnumerable)
        If listObj IsNot Nothing Then
            For Each item In listObj
                Return item
            Next
            Return Nothing
        End If
        Return boObject
    End Function


    Private Sub DisplayLoader_RunWorkerCompletedSuccessfully(sender As System.Object, e As Unique.CoreBase.MVPBase.AsyncCompletedEventArgs)
        Dim boParams As DisplayLoadParams = CType(e.Result, DisplayLoadParams)
        ' Reference comparison drops the results of fetches that a later DataSource assignment has
        ' superseded.
        If boParams IsNot m_pendingLoad Then Return
        For Each field In boParams.HeaderInfo
            CreateEditField(field, boParams.SingleRecord)
        Next
        SetChildrenWidth()
    End Sub

    Private Sub CreateEditField(field As IDisplayFieldBindingInfo, boSingle As Object)
        If Not field.IsVisible Then Return
        Dim editField As New BOSingleEditField
        editField.SetBindingField(field, boSingle)
        Me.LstItems.Items.Add(editField)
    End Sub

    Private Sub CreateColumns_ForItemProperty(newBindingObject As Object)
        Dim pi As Reflection.PropertyInfo = newBindingObject.GetType.GetProperty("Item")
        Dim props() As Reflection.PropertyInfo = pi.PropertyType.GetProperties
        For Each prop In props
            If prop.PropertyType Is GetType(Guid) Then

            End If
        Next
    End Sub

    ''' <summary>
    ''' Changes to height alone leave the column layout as it is.
    ''' </summary>
    Private Sub LstItems_SizeChanged(sender As Object, e As SizeChangedEventArgs) Handles LstItems.SizeChanged
        If Not e.WidthChanged Then Return
        Dim newWidth As Double = e.NewSize.Width
        SetChildrenWidth(newWidth)
    End Sub

    ''' <summary>
    ''' Called after the fields are added, using the list's current rendered width.
    ''' </summary>
    Private Sub SetChildrenWidth()
        Dim newWidth As Double = Me.LstItems.ActualWidth
        SetChildrenWidth(newWidth)
    End Sub

    Private Sub SetChildrenWidth(newWidth As Double)
        ' Aims for columns of about 350 pixels. A width of 800 gives 800/350 ≈ 2.29, which CInt
        ' rounds to 2, and with 3 fields each field gets 800/2 - 2 = 398. There is always at least
        ' one column and never more columns than fields.
        Dim count As Integer = Math.Max(CInt(newWidth / 350), 1)
        Dim fieldCount As Integer = Me.LstItems.Items.Count
        count = Math.Min(fieldCount, count)
        For Each item In Me.LstItems.Items
            Dim singleEdit As BOSingleEditField = TryCast(item, BOSingleEditField)
            If singleEdit Is Nothing Then Continue For
            singleEdit.Width = Math.Max(newWidth / count - 2, 0)
        Next
    End Sub

End Class
