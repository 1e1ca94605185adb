' ReadOldFormat writes an object to a temporary file with Serialize.SerializeBinary, reads it back
' through the form's private GetDataSetFromXML_SerializedStreamFormat called by reflection, and
' then deletes the file. One test gets a serialized DataSet back intact. The other expects a
' serialized Hashtable to raise a SerializationException.
Imports System.Reflection
Imports System.Runtime.Serialization

''' <summary>The core data import (FrmImportCoreData) reading a file in the old serialized format.</summary>
Public Class ImportCoreDataOldFormatTests

    Private Shared Function ReadOldFormat(ByVal contents As Object) As DataSet
        Dim path As String = IO.Path.GetTempFileName()
        Try
            IO.File.WriteAllBytes(path, New Unique.Utilities.Serialize().SerializeBinary(contents))
            ' The read uses nothing of the form, so a bare instance (with no finalizer run) serves.
            Dim frm As Object = FormatterServices.GetUninitializedObject(GetType(CAIRS.FrmImportCoreData))
            GC.SuppressFinalize(frm)
            Dim read As MethodInfo = GetType(CAIRS.FrmImportCoreData).GetMethod("GetDataSetFromXML_SerializedStreamFormat", BindingFlags.Instance Or BindingFlags.NonPublic)
            Try
                Return DirectCast(read.Invoke(frm, New Object() {path}), DataSet)
            Catch ex As TargetInvocationException
                ' Rethrowing the inner exception lets Assert.Throws see the SerializationException
                ' instead of the reflection wrapper.
                Throw ex.InnerException
            End Try
        Finally
            ' The temporary file is deleted whether the read returns or throws.
            IO.File.Delete(path)
        End Try
    End Function

    <Fact>
    Public Sub AnOldFormatExportReads()
        Dim export As New DataSet("SetTypes")
        Dim setTypes As DataTable = export.Tables.Add("SetType")
        setTypes.Columns.Add("Name", GetType(String))
        setTypes.Rows.Add("Analog")

        Assert.Equal("Analog", ReadOldFormat(export).Tables("SetType").Rows(0)("Name"))
    End Sub

    <Fact>
    Public Sub AFileHoldingAnotherTypeIsRefused()
        Assert.Throws(Of SerializationException)(Function() ReadOldFormat(New Collections.Hashtable From {{"Name", "Analog"}}))
    End Sub

End Class
