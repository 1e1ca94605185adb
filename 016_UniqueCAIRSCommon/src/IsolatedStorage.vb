''' <summary>
''' An XML-backed data set. Subclasses supply their table through AddDataTable().
''' </summary>
Public MustInherit Class IsolatedStorage

    ' Vars
    Protected m_dsStorage As DataSet
    Private m_strFilePath As String
    Protected m_TableName As String

    Protected MustOverride Sub AddDataTable()

    ' Constructor
    Public Sub New(ByVal p_FilePath As String)
        MyBase.New()

        m_strFilePath = p_FilePath

        ' A missing file is ignored, leaving an empty data set.
        Try
            m_dsStorage = New DataSet
            m_dsStorage.ReadXml(m_strFilePath)
        Catch ex As System.IO.FileNotFoundException
        Catch ex As System.IO.DirectoryNotFoundException
        End Try

        ' This runs the subclass override before the subclass constructor body, so the override
        ' must not rely on the subclass's own fields.
        AddDataTable()

    End Sub
    Protected Sub AddDataTable(ByVal dt As DataTable)
        ' A table already loaded from the file is kept with its rows, and the passed table is
        ' discarded.
        If Not m_dsStorage.Tables.Contains(dt.TableName) Then
            m_dsStorage.Tables.Add(dt)
        End If
    End Sub

    ' Properties
    Public ReadOnly Property TableName() As String
        Get
            Return m_TableName
        End Get
    End Property
    Public ReadOnly Property FileName() As String
        Get
            Return m_strFilePath
        End Get
    End Property


    ' Adds a new item
    Public Sub Append(ByVal dr As DataRow, ByVal p_Commit As Boolean)

        Try
            ' The row lives only in memory until CommitStorage, unless p_Commit is set.
            m_dsStorage.Tables(m_TableName).Rows.Add(dr)
        Catch ex As Exception
            Throw
        End Try

        If p_Commit Then
            CommitStorage()
        End If


    End Sub

    ' Backs the Storage Object back to the XML file
    Public Sub CommitStorage()
        ' This rewrites the whole file from the data set.
        m_dsStorage.WriteXml(m_strFilePath)
    End Sub

    ' Returns the underlying data set object so it can be data bound
    Public ReadOnly Property DataSet() As System.Data.DataSet
        Get
            Return m_dsStorage
        End Get
    End Property


End Class
