Option Strict On
Option Explicit On

''' <summary>
''' XML Editor (tools menu): views and edits an XML file in rows and columns. The file is read
''' as a data set (DataSet.ReadXml, with its inline schema when it has one); each table is shown
''' in the grid, chosen from the table list, and can be edited. Save writes the data set back
''' (with its schema, so the column types survive); Save As writes it to another file.
''' </summary>
Public Class FrmXMLitor
    Inherits CAIRSMenuForm

    Private ReadOnly cboTables As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 260}
    Private ReadOnly grdTable As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = True, .AllowUserToDeleteRows = True}
    Private ReadOnly lblFile As New Label With {.AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}
    Private m_data As DataSet
    Private m_fileName As String

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        Text = "XML Editor"
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        Dim btnOpen As New Button With {.Text = "Open..."}
        Dim btnSave As New Button With {.Text = "Save"}
        Dim btnSaveAs As New Button With {.Text = "Save As..."}
        AddHandler btnOpen.Click, Sub() OpenFile()
        AddHandler btnSave.Click, Sub() SaveFile(m_fileName)
        AddHandler btnSaveAs.Click, Sub() SaveFile(Nothing)
        AddHandler cboTables.SelectedIndexChanged, Sub() ShowTable()
        bar.Controls.AddRange(New Control() {btnOpen, btnSave, btnSaveAs, cboTables, lblFile})
        Controls.Add(grdTable)
        Controls.Add(bar)
    End Sub

    Private Sub OpenFile()
        Using dlg As New OpenFileDialog With {.Filter = "XML File|*.xml|All Files|*.*", .Title = "Open XML file"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Try
                Dim ds As New DataSet
                ds.ReadXml(dlg.FileName, XmlReadMode.Auto)
                m_data = ds
                m_fileName = dlg.FileName
                lblFile.Text = m_fileName
                cboTables.Items.Clear()
                For Each table As DataTable In ds.Tables
                    cboTables.Items.Add(table.TableName)
                Next
                If cboTables.Items.Count > 0 Then cboTables.SelectedIndex = 0 Else grdTable.DataSource = Nothing
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, New Exception("The file could not be read as XML data: " & dlg.FileName, ex))
            End Try
        End Using
    End Sub

    Private Sub ShowTable()
        If m_data Is Nothing OrElse cboTables.SelectedIndex < 0 Then Return
        grdTable.DataSource = m_data.Tables(CStr(cboTables.SelectedItem))
    End Sub

    ''' <summary>Writes the data set to the file (asks for one when fileName is empty).</summary>
    Private Sub SaveFile(ByVal fileName As String)
        If m_data Is Nothing Then Return
        grdTable.EndEdit()
        If String.IsNullOrEmpty(fileName) Then
            Using dlg As New SaveFileDialog With {.Filter = "XML File|*.xml|All Files|*.*", .Title = "Save XML file as", .FileName = m_fileName}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                fileName = dlg.FileName
            End Using
        End If
        Try
            m_data.WriteXml(fileName, XmlWriteMode.WriteSchema)
            m_fileName = fileName
            lblFile.Text = m_fileName
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("The file could not be written: " & fileName, ex))
        End Try
    End Sub

End Class
