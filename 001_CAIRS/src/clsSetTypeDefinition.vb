' Loads or starts one set type definition, made of its main row, its picture and its physical
' buttons, and writes all three back in a single request. The constructor decides new or existing
' from the GUID and sends one multi-action request through WinController. It then pulls each
' processed sub-state back out by its action key and keeps its DataSet in the fields callers edit.
' Save turns the bitmap into bytes, switches the three sub-states to INSERT or UPDATE, resends
' them together and marks the tables unchanged. The three ModelState fields are reused from load
' to save, so their DataSets carry the edits.
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class clsSetTypeDefinition
    ''' <summary>
    ''' After the constructor and after each save this is the DataSet held by ms_SetType, so edits
    ''' made through it are the ones Save sends.
    ''' </summary>
    Friend dsSetTypeDefinition As DataSet
    Friend dsPhysicalButtons As DataSet
    Friend ms_SetType As ModelState
    Private ms_MultiModelState As ModelState
    Private ms_Image As ModelState
    Private ms_PhysicalButtons As ModelState
    Private ms_SwitchType As ModelState
    Private m_SetTypeGUID As Guid
    ''' <summary>
    ''' Set once in the constructor; the load methods use it to choose between the INSERT.BEGIN and
    ''' SELECT action keys.
    ''' </summary>
    Private isNewDefinition As Boolean = False

    ''' <summary>
    ''' A GUID equal to Nothing (Guid.Empty) starts a new definition under a fresh GUID, and any
    ''' other value loads that set type. The load steps must follow GetDataSets, because each one
    ''' reads the sub-state that request sent back.
    ''' </summary>
    Public Sub New(ByVal p_SetTypeGUID As Guid)
        If p_SetTypeGUID = Nothing Then
            isNewDefinition = True
            m_SetTypeGUID = Guid.NewGuid()
        Else
            isNewDefinition = False
            m_SetTypeGUID = p_SetTypeGUID
        End If
        Call GetDataSets(m_SetTypeGUID)
        LoadSetTypeInfo()
        Call LoadImage()
        Call LoadPhysicalButtonDataSet()
    End Sub

    ''' <summary>
    ''' Returns False without sending anything when the bitmap can't be written, for example when
    ''' SetTypeImage is Nothing. p_IsNewRecord, not the constructor's choice, picks INSERT or UPDATE
    ''' for all three sub-states.
    ''' </summary>
    Friend Function save(p_IsNewRecord As Boolean) As Boolean
        Dim success As Boolean = UpdateImage()
        If success Then

            If Not p_IsNewRecord Then
                ms_SetType.ActionKey = "SetType.UPDATE"
                ms_PhysicalButtons.ActionKey = "SetTypeButton.UPDATE"
                ms_Image.ActionKey = "SetTypeImage.UPDATE"
            Else
                ms_SetType.ActionKey = "SetType.INSERT"
                ms_PhysicalButtons.ActionKey = "SetTypeButton.INSERT"
                ms_Image.ActionKey = "SetTypeImage.INSERT"
            End If

            ' The list is rebuilt so it holds exactly these three sub-states, in this order,
            ' whatever it held after the load request.
            ms_MultiModelState.ModelList.Clear()
            ms_MultiModelState.ModelList.Add(ms_SetType)
            ms_MultiModelState.ModelList.Add(ms_Image)
            ms_MultiModelState.ModelList.Add(ms_PhysicalButtons)
            isNewDefinition = False
            ' A failed request throws out of SendRequest, so the tables are marked unchanged and
            ' True is returned only after the send succeeds.
            SendRequest(ms_MultiModelState)
            Call AcceptChangesInSetType()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Adds the first row of a new set type to the empty table from the INSERT.BEGIN reply. The row
    ''' is keyed by the GUID made in the constructor and has a blank name, the carpet category and
    ''' zero flags.
    ''' </summary>
    Private Sub SetNewGUID()
        Dim ds As DataSet = ms_SetType.HashTable("DataSet")
        Dim dt As DataTable = ds.Tables(0)
        Dim dr As DataRow = dt.NewRow
        dr(Schema.SetType.Fields.GUID.ToString) = m_SetTypeGUID
        dr(Schema.SetType.Fields.Set_Type_Name.ToString) = ""
        dr(Schema.SetType.Fields.Set_Category.ToString) = Schema.SetType.CategoryType.Carpet
        dr(Schema.SetType.Fields.SuppressOperatingSystemRestart.ToString) = 0
        dr(Schema.SetType.Fields.OperatingSystemByte.ToString) = 0
        dr(Schema.SetType.Fields.SupervisorPassword.ToString) = 0
        ' The remaining fields a set type requires (its group counts, Hidden) start at zero.
        For Each dc As DataColumn In dt.Columns
            If Not dc.AllowDBNull AndAlso dr.IsNull(dc) Then dr(dc) = 0
        Next
        dt.Rows.Add(dr)

    End Sub

    ''' <summary>
    ''' Resets every row of the three tables to Unchanged after a successful send, so their row
    ''' states no longer mark the saved edits as pending. The two Friend DataSet fields are also
    ''' re-read from their sub-states.
    ''' </summary>
    Private Sub AcceptChangesInSetType()
        dsSetTypeDefinition = ms_SetType.HashTable("DataSet")
        Dim dt As DataTable = dsSetTypeDefinition.Tables(0)
        dt.AcceptChanges()

        dsPhysicalButtons = ms_PhysicalButtons.HashTable("DataSet")
        Dim dtButtons As DataTable = dsPhysicalButtons.Tables(0)
        dtButtons.AcceptChanges()

        Dim ds As DataSet = ms_Image.HashTable("DataSet")
        Dim dtSetImage As DataTable = ds.Tables(0)
        dtSetImage.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Writes the current bitmap as BMP bytes into the image table. It updates the first row if one
    ''' exists and otherwise adds a row for this set type GUID. Any exception, including one from a
    ''' Nothing bitmap, is swallowed and reported as False.
    ''' </summary>
    Private Function UpdateImage() As Boolean
        Try
            Dim stream As New IO.MemoryStream
            Me.SetTypeImage.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim imgData(stream.ToArray.Length) As Byte
            imgData = stream.ToArray
            Dim dsImage As DataSet = ms_Image.HashTable("DataSet")
            If dsImage.Tables("SetTypeImage").Rows.Count > 0 Then
                dsImage.Tables("SetTypeImage").Rows(0)(Schema.SetTypeImage.Fields.Set_Image.ToString) = imgData
            Else
                Dim dr As DataRow = dsImage.Tables("SetTypeImage").NewRow
                dr(Schema.SetTypeImage.Fields.SetTypeGUID.ToString) = m_SetTypeGUID
                dr(Schema.SetTypeImage.Fields.Set_Image.ToString) = imgData
                dsImage.Tables("SetTypeImage").Rows.Add(dr)
            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Property SetTypeImage As Drawing.Bitmap
    ''' <summary>
    ''' Setting this only changes the field; rows already built in the DataSets keep the GUID they
    ''' were given.
    ''' </summary>
    Public Property SetTypeGUID As Guid
        Get
            Return m_SetTypeGUID
        End Get
        Set(value As Guid)
            m_SetTypeGUID = value
        End Set
    End Property



    ''' <summary>
    ''' Builds one multi-action request holding three sub-states and sends it once. Each sub-state
    ''' is an INSERT.BEGIN for a new definition, or a SELECT filtered by the GUID for an existing
    ''' one.
    ''' </summary>
    Private Sub GetDataSets(ByVal p_SetGUID As Guid)
        ms_MultiModelState = New ModelState("Maintenance.PerformMultipleActions")
        ' The flag stays on the shared multi-action state, so every later Save sends it too.
        ms_MultiModelState.HashTable("ThrowErrorForAllActions") = True

        If isNewDefinition Then
            ms_SetType = New ModelState("SetType.INSERT.BEGIN")
        Else
            ms_SetType = New ModelState("SetType.SELECT")
            ms_SetType.HashTable.Add("GUID", p_SetGUID)
        End If

        ms_MultiModelState.ModelList.Add(ms_SetType)

        If isNewDefinition Then
            ms_Image = New ModelState("SetTypeImage.INSERT.BEGIN")
        Else
            ms_Image = New ModelState("SetTypeImage.SELECT")
            ms_Image.HashTable.Add("GUID", p_SetGUID)
        End If

        ms_MultiModelState.ModelList.Add(ms_Image)

        If isNewDefinition Then
            ms_PhysicalButtons = New ModelState("SetTypeButton.INSERT.BEGIN")
        Else
            ms_PhysicalButtons = New ModelState("SetTypeButton.SELECT")
            ms_PhysicalButtons.HashTable.Add("GUID", p_SetGUID)
        End If

        ms_MultiModelState.ModelList.Add(ms_PhysicalButtons)
        SendRequest(ms_MultiModelState)
    End Sub

    ''' <summary>
    ''' Wraps any failure in UniqueException with the inner message appended, so callers see one
    ''' exception type for request errors.
    ''' </summary>
    Private Sub SendRequest(ByRef p_ModelState As ModelState)
        Try
            WinController.TransferControl(p_ModelState)
        Catch ex As Exception
            Throw New UniqueException("Bad return from modelstate processing. " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For a new definition no picture is read, and SetTypeImage stays unset until a caller assigns
    ''' it. For an existing one, the bytes from the first image row become the bitmap, and a missing
    ''' row makes Rows(0) throw.
    ''' </summary>
    Private Sub LoadImage()

        Dim defImage As Schema.SetTypeImage = New Schema.SetTypeImage
        If isNewDefinition Then
            ' The sub-state is taken again from the multi-action reply by its action key, so the
            ' instance holding the returned DataSet is the one kept; the other two load methods do
            ' the same.
            ms_Image = ms_MultiModelState.GetInternalModelStateByActionKey("SetTypeImage.INSERT.BEGIN")
        Else
            ms_Image = ms_MultiModelState.GetInternalModelStateByActionKey("SetTypeImage.SELECT")
            Dim ds As DataSet = ms_Image.HashTable("DataSet")
            Dim picImage As Bitmap = Nothing
            Dim stream As New IO.MemoryStream
            Dim writer As New IO.BinaryWriter(stream)
            Dim data() As Byte = ds.Tables(defImage.TableName).Rows(0)(defImage.Fn(Schema.SetTypeImage.Fields.Set_Image))
            writer.Write(data, 0, data.Length)
            writer.Flush()
            ' Rewinds so Image.FromStream reads from the first byte. The stream is left open
            ' because the image reads from it for as long as it exists.
            stream.Position = 0

            SetTypeImage = Image.FromStream(stream)

        End If


    End Sub

    ''' <summary>
    ''' Takes the button sub-state from the reply and exposes its DataSet; no rows are added here,
    ''' even for a new definition.
    ''' </summary>
    Private Sub LoadPhysicalButtonDataSet()

        Dim defSetTypeButton As Schema.SetTypeButton = New Schema.SetTypeButton
        If isNewDefinition Then
            ms_PhysicalButtons = ms_MultiModelState.GetInternalModelStateByActionKey("SetTypeButton.INSERT.BEGIN")
        Else
            ms_PhysicalButtons = ms_MultiModelState.GetInternalModelStateByActionKey("SetTypeButton.SELECT")
        End If

        dsPhysicalButtons = ms_PhysicalButtons.HashTable("DataSet")
    End Sub

    ''' <summary>
    ''' For a new definition the blank row is added before dsSetTypeDefinition is taken, so callers
    ''' find one row to edit.
    ''' </summary>
    Private Sub LoadSetTypeInfo()

        If isNewDefinition Then
            ms_SetType = ms_MultiModelState.GetInternalModelStateByActionKey("SetType.INSERT.BEGIN")
            SetNewGUID()
        Else
            ms_SetType = ms_MultiModelState.GetInternalModelStateByActionKey("SetType.SELECT")
        End If
        dsSetTypeDefinition = ms_SetType.HashTable("DataSet")

    End Sub

End Class
