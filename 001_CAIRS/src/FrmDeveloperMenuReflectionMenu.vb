' Builds a read-only developer list of every non-abstract class in the executing assembly's first
' module that matches the IMenuForm interface, showing for each whether it is a tree or list menu
' form and whether it loads data on form load. LoadData starts a BackgroundWorker once; DoWork
' creates a throwaway instance of each class to read its settings and collects one row per class
' into a DataSet. ProgressChanged shows status text in the grid, and RunWorkerCompleted hands the
' DataSet or the worker's exception to grdPickList. A class that fails to construct still gets a
' row, with the exception text in Error_Info.
Imports System.ComponentModel
Imports Unique.CAIRS
Imports Unique.Utilities
Imports System.Reflection
Public Class FrmDeveloperMenuReflectionMenu
    Inherits CAIRSMenuListForm

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(New CAIRSMenuListForm.MenuListHelper, e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_bgLoad = New BackgroundWorker

        ShouldGenerateMenuItem = False

    End Sub


    ''' <summary>
    ''' Set on the first LoadData call so later calls return early; the worker is started only once,
    ''' and RunWorkerAsync throws on a worker that is still busy.
    ''' </summary>
    Dim m_startedLoading As Boolean

    Public Overrides Sub LoadData()
        If m_startedLoading Then
            Exit Sub
        End If

        m_startedLoading = True

        ' Must be set before RunWorkerAsync, because DoWork calls ReportProgress, which throws
        ' when progress reporting is off.
        m_bgLoad.WorkerReportsProgress = True

        m_bgLoad.RunWorkerAsync()
    End Sub

    Private WithEvents m_bgLoad As BackgroundWorker

    Private Sub m_bgLoad_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_bgLoad.DoWork
        m_bgLoad.ReportProgress(0, "Initializing")

        Dim rh As New ReflectionHelper
        ' Only the first module is scanned; GetModules(False) leaves out resource modules.
        Dim mods As [Module]() = Assembly.GetExecutingAssembly().GetModules(False)
        Dim x As List(Of Type) = rh.ReturnAllClassTypesMatchingInterfaceInModule(mods(0), GetType(IMenuForm).Name)

        Dim schema As New MenuFormSchema
        Dim tbl As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(schema, False, False)

        ' A single empty argument object is passed to every instantiated form, so each constructor
        ' gets the same default settings.
        Dim args As New NewCAIRSMenuFormEventArgs


        ' j also counts abstract types that are skipped, so "class j of Count" reflects position
        ' in the full list, and some numbers are never shown.
        Dim j As Integer = 0
        For Each tp In x
            j += 1

            If tp.IsAbstract Then Continue For


            Dim dr As DataRow = tbl.NewRow

            Try

                m_bgLoad.ReportProgress(0, "Processing class " & j.ToString & " of " & x.Count.ToString)

                ' The name and form-kind columns are filled before instantiation, so they remain
                ' on the row even if the constructor or the cast below throws.
                dr(schema.Fn(MenuFormSchema.Fields.Form_Name)) = tp.Name
                dr(schema.Fn(MenuFormSchema.Fields.Is_Tree_Form)) = GetType(CAIRSMenuTreeForm).IsAssignableFrom(tp)
                dr(schema.Fn(MenuFormSchema.Fields.Is_List_Form)) = GetType(CAIRSMenuListForm).IsAssignableFrom(tp)

                ' CreateInstance needs a constructor that takes NewCAIRSMenuFormEventArgs; a
                ' missing constructor or a type that is not a CAIRSMenuForm throws, and the
                ' exception is recorded below. Using disposes the temporary form once its setting
                ' has been read.
                Using frm As CAIRSMenuForm = Activator.CreateInstance(tp, args)

                    dr(schema.Fn(MenuFormSchema.Fields.Load_Data_On_Form_Load)) = frm.LoadDataOnFormLoad()

                End Using


            Catch ex As Exception
                dr(schema.Fn(MenuFormSchema.Fields.Error_Info)) = ex.ToString

            End Try

            ' Every non-abstract type produces exactly one row, whether it succeeded or failed.
            tbl.Rows.Add(dr)
        Next

        m_bgLoad.ReportProgress(100, String.Empty)

        Dim ds As New DataSet
        ds.Tables.Add(tbl)

        e.Result = ds

    End Sub

    ''' <summary>
    ''' In-memory schema for the result table; its field list defines the DataTable's columns, and
    ''' Fn maps the Fields enum to column names.
    ''' </summary>
    Private Class MenuFormSchema
        Implements IClsDataDefinition

        Private m_DbFields As DBFieldCollection

        Public Const TblName As String = "MenuFormSchema"

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p As New Unique.Meta.DBSchema.MetaSchemaProperties

            Return p
        End Function

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Form_Name.ToString, True, GetType(String)))
            m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Is_Tree_Form.ToString, False, GetType(Boolean)))
            m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Is_List_Form.ToString, False, GetType(Boolean)))
            m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Load_Data_On_Form_Load.ToString, False, GetType(Boolean)))

            m_DbFields.Add(New DBField(Me.TableOrViewName, Fields.Error_Info.ToString, False, GetType(String)))

            Return m_DbFields
        End Function

        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Field definitions are built on first access and cached in m_DbFields.
                If m_DbFields Is Nothing Then m_DbFields = Me.GetFields
                Return m_DbFields
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DataFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName; with IncludeTableInName the result becomes
        ''' "MenuFormSchema.&lt;name&gt;".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    s = TableOrViewName & "." & s
                End If
                Return s
            End Get
        End Property

        Public Enum Fields
            Form_Name
            Is_Tree_Form
            Is_List_Form
            Load_Data_On_Form_Load
            Error_Info
        End Enum
    End Class

    Private Sub m_bgLoad_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles m_bgLoad.ProgressChanged
        ' Only the status text in UserState is shown; the percentage is ignored.
        Me.grdPickList.uGrid.Text = Unique.Utilities.StringManip.ObjectToString(e.UserState)
    End Sub

    Private Sub m_bgLoad_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_bgLoad.RunWorkerCompleted
        ' An exception thrown in DoWork reaches this point as e.Error; reading e.Result in that
        ' case would rethrow it, so the error is given to the grid instead.
        If e.Error IsNot Nothing Then
            grdPickList.LoadException = e.Error
        Else

            Dim ds As DataSet = e.Result

            grdPickList.InitControl(ds, False, 0, True)
        End If
    End Sub

    ''' <summary>
    ''' Overridden so that opening a row only shows a notice, because these rows describe classes
    ''' and are not stored records.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()
        DisplayMessage.ShowMessage("These records are not editable.", MsgBoxStyle.Information, Nothing)
    End Sub
End Class
