Imports System.Drawing.Printing
Imports System.Math
Imports RDTiffDefinition
Imports RDTiffDataFile
Imports RDTiffDataAccess
Partial Friend Class VBDataAccess
	Inherits System.Windows.Forms.Form

    ' private variables
    Private m_objRDTiffData As IRDTiffData = Nothing    ' Rdtiff Data interface
    ''' <summary>
    ''' This is set in VBDataAccess_Load and used by every open and close.
    ''' </summary>
    Private m_objRDTiffDataFile As IRDTiffDataFile = Nothing ' Rdtiff data file interface
    ''' <summary>
    ''' This is replaced on each file open and set to Nothing when the form closes.
    ''' </summary>
    Private m_objChannels As RDTiffDefinition.Channels = Nothing ' Rdtiff channel collection
    Private m_lstBeamIds As New List(Of Integer) ' Collection index of each beam in the beam list
    Private m_dblSoundspeed As Double ' Rdtiff part sound speed

#Region "File management functions"

    ' Algorithm: Open a file, initialize the user interface and read preliminary
    '            informations
    ' Inputs:    Nothing
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub BrowseTomoviewDataFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BrowseTomoviewDataFile.Click

        ' Setting cboChannel.SelectedIndex in ReadChannels raises the selection events in a chain:
        ' channel, then beams, gates and data groups. A failure anywhere in that chain or in
        ' OpenFile jumps to ErrHandler.
        On Error GoTo ErrHandler

        ' If the dialog is cancelled, nothing happens and the previously opened file stays loaded.
        Dim nReponse As System.Windows.Forms.DialogResult

        ' Show open file dialog
        nReponse = FileBrowserOpen.ShowDialog()

        ' If a file was selected
        If nReponse = System.Windows.Forms.DialogResult.OK Then

            ' Close the previous opened file
            Call CloseFile()

            ' Set the file name
            txtFileName.Text = FileBrowserOpen.FileName

            ' Open the file
            Call m_objRDTiffDataFile.OpenFile(txtFileName.Text)

            ' Get the channel collection
            m_objChannels = m_objRDTiffDataFile.Channels

            ' Read channels
            Call Me.ReadChannels()

            ' Update the user interface
            Call Me.UpdateUI(True)

        End If  ' If a file was selected

        ' Exit Sub keeps the normal path from falling through into the error handler below.
        Exit Sub

' The UI is disabled after any failure, including one that happens after the old file was closed.
ErrHandler:

        ' Show error message
        MsgBox(Err.Description)

        ' Update the user interface
        Call Me.UpdateUI(False)

    End Sub

#End Region

#Region "Data Reading Functions"

    ' Algorithm: Read the data in the pointee location
    ' Inputs:    Nothing
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub cmdReadData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadData.Click

        ' Any failure in the lookup or the read is shown in a message box and the click ends. The
        ' form stays open.
        On Error GoTo ErrHandler

        ' The combo indexes are 0-based and the file collections are indexed from 1, so every
        ' lookup adds 1; the beam is looked up through m_lstBeamIds. With no selection,
        ' SelectedIndex is -1, the lookup fails, and the error handler reports the failure.
        Dim objDataGroup As DataGroup
        Dim objDataAccess As IDataAccess
        Dim arrdblData() As Single
        Dim lngDataCount As Integer
        Dim lngNbDisplay As Integer
        Dim strValue As String

        ' Get the data group
        objDataGroup = m_objChannels(cboChannel.SelectedIndex + 1).Beams(m_lstBeamIds(cboBeam.SelectedIndex)).Gates(cboGate.SelectedIndex + 1).DataGroups(cboDataGroup.SelectedIndex + 1)

        ' Get the data access
        objDataAccess = objDataGroup.DataAccess

        ' Read data
        arrdblData = objDataAccess.ReadData()

        ' Show the data lenght
        MsgBox("Data quantity: " & (UBound(arrdblData) + 1))

        ' Determine the number of data to display
        If (UBound(arrdblData)) > 50 Then ' If the number of data is more than 50
            ' The loop below is inclusive, so 50 is the last index read, not the number of values.
            lngNbDisplay = 50   ' Display only 50
        Else
            ' UBound is the last index, not the count. With 100 values, UBound is 99, so indices 0
            ' to 50 are shown. An empty array gives -1, and the loop adds nothing.
            lngNbDisplay = UBound(arrdblData)
        End If

        ' Each value is preceded by a tab, so the message text starts with a tab after the label.
        strValue = ""
        ' If the data group is a spectrum
        If (objDataGroup.Type = EDataGroupType.dgtSpectrum) Then

            ' For all data to display
            For lngDataCount = 0 To lngNbDisplay

                ' Add data in the string
                strValue = strValue & vbTab & CStr(Math.Round((arrdblData(lngDataCount) * 1000000.0), 5))
            Next

        Else    ' If the data group is not a spectrum

            ' For all data to display
            For lngDataCount = 0 To lngNbDisplay

                ' Add data in the string
                strValue = strValue & vbTab & CStr(Math.Round((arrdblData(lngDataCount)), 3))

            Next
        End If

        MsgBox("First 50" & strValue)

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

    End Sub

    ' Algorithm: Read the data in the x and y position
    ' Inputs:    Nothing
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub cmdReadAScan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadAScan.Click

        On Error GoTo ErrHandler

        ' CInt raises an error for non-numeric text, which ErrHandler reports. It rounds halves to
        ' even, so "2.5" gives 2 and "3.5" gives 4.
        Dim objDataGroup As DataGroup
        Dim objDataAccess As IDataAccess
        Dim arrdblData() As Single
        Dim lngDataCount As Integer
        Dim lngNbDisplay As Integer
        Dim strValue As String

        ' Get the data group
        objDataGroup = m_objChannels(cboChannel.SelectedIndex + 1).Beams(m_lstBeamIds(cboBeam.SelectedIndex)).Gates(cboGate.SelectedIndex + 1).DataGroups(cboDataGroup.SelectedIndex + 1)

        ' Get the data access
        objDataAccess = objDataGroup.DataAccess

        ' Read A scan
        arrdblData = objDataAccess.ReadAscan(CInt(txtX.Text), CInt(txtY.Text))

        ' Show the A scan size
        MsgBox("Data quantity: " & (UBound(arrdblData) + 1))

        ' Determine the number of data to display
        If (UBound(arrdblData)) > 50 Then ' If the number of data is more than 50
            ' This is the same bound rule as in cmdReadData_Click: at most indices 0 to 50 are
            ' shown.
            lngNbDisplay = 50   ' Display only 50
        Else
            lngNbDisplay = UBound(arrdblData)
        End If

        strValue = ""

        ' For all data to display
        For lngDataCount = 0 To lngNbDisplay

            ' Add data in the string
            strValue = strValue & vbTab & CStr(Math.Round(arrdblData(lngDataCount), 3))

        Next

        ' Show pixel value
        MsgBox("First 50" & strValue)

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

    End Sub

#End Region

#Region "List box functions"

    ' Algorith:   Add the gates of beam selected
    ' Inputs:	  Nothing
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub cboBeam_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBeam.SelectedIndexChanged

        ' Read the gate of the selected channel and beam
        Call Me.ReadGates(cboChannel.SelectedIndex + 1, m_lstBeamIds(cboBeam.SelectedIndex))

    End Sub

    ' Algorith:   Add the beams of channel selected
    ' Inputs:	  Nothing
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub cboChannel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboChannel.SelectedIndexChanged

        ' Refilling the beams selects the first one, which then refills the gates and data groups.
        Call Me.ReadBeams(cboChannel.SelectedIndex + 1)

    End Sub

    ' Algorithm: Update the interface when the data group change
    ' Inputs:    Nothing
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub cboDataGroup_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDataGroup.SelectedIndexChanged

        ' When a gate has no data group, ReadDataGroups puts a "No DataGroup" placeholder in the
        ' list. The Count check stops the placeholder's index from being used to look up
        ' DataGroups(1).
        Dim objDataGroup As DataGroup

        ' If there is a data group on the gate
        If (m_objChannels(cboChannel.SelectedIndex + 1).Beams(m_lstBeamIds(cboBeam.SelectedIndex)).Gates(cboGate.SelectedIndex + 1).DataGroups.Count > 0) Then
            ' Get the datagroup
            objDataGroup = m_objChannels(cboChannel.SelectedIndex + 1).Beams(m_lstBeamIds(cboBeam.SelectedIndex)).Gates(cboGate.SelectedIndex + 1).DataGroups(cboDataGroup.SelectedIndex + 1)

            ' If the data group is an ascan
            If (objDataGroup.Type = EDataGroupType.dgtAll) Then
                ' A-scan reading is offered only for data groups of type dgtAll.
                cmdReadAScan.Enabled = True ' Enable ascan access
            Else
                cmdReadAScan.Enabled = False    ' Disable ascan access
            End If

            ' Initialize x and y
            ' The position boxes are only usable when an A-scan read is possible.
            txtX.Enabled = cmdReadAScan.Enabled
            txtY.Enabled = cmdReadAScan.Enabled
        End If

    End Sub

    ' Algorith:   Add the data groups of gate selected
    ' Inputs:	  Nothing
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub cboGate_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboGate.SelectedIndexChanged

        ' Read data group
        Call Me.ReadDataGroups(cboChannel.SelectedIndex + 1, m_lstBeamIds(cboBeam.SelectedIndex), cboGate.SelectedIndex + 1)

    End Sub

#End Region

#Region "File management functions (cont'd)"

    ' Algorithm: Close the opened file
    ' Inputs:    Nothing
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub CloseFile()

        ' An error here is only reported. The caller goes on to open the next file anyway.
        On Error GoTo ErrHandler

        ' Clear the user interface
        ' The lists are emptied before the file is closed so that no list still holds items from
        ' the closed file.
        cboChannel.Items.Clear()
        cboBeam.Items.Clear()
        cboGate.Items.Clear()
        cboDataGroup.Items.Clear()
        listInfo.Items.Clear()

        ' Close the currently open file
        m_objRDTiffDataFile.CloseFile()

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

    End Sub

#End Region

#Region "User Interface functions."

    ' Algorithm: Enable or disable the interface depending on the file state
    ' Inputs:    File loaded flag
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub UpdateUI(ByVal blnFileLoaded As Boolean)

        ' When a file loads, the read buttons are not enabled here. ReadDataGroups and
        ' cboDataGroup_SelectedIndexChanged set them for the current selection.
        ' Set the information buttons access
        cmdViewBeam.Enabled = blnFileLoaded
        cmdViewChannel.Enabled = blnFileLoaded
        cmdViewDataGroup.Enabled = blnFileLoaded
        cmdViewGate.Enabled = blnFileLoaded

        ' Set the lists access
        cboBeam.Enabled = blnFileLoaded
        cboChannel.Enabled = blnFileLoaded
        cboDataGroup.Enabled = blnFileLoaded
        cboGate.Enabled = blnFileLoaded

        ' If no file is loaded
        If Not blnFileLoaded Then

            ' Disable the data reading
            ' With no file loaded, every read control is forced off, whatever the last selection
            ' enabled.
            txtX.Enabled = False
            txtY.Enabled = False
            cmdReadAScan.Enabled = False
            cmdReadData.Enabled = False

        End If

    End Sub

    ' Algorith:   Show the beams characteristics
    ' Inputs:	  Nothing
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub cmdViewBeam_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewBeam.Click

        ' A lookup that fails, as with no beam listed, is reported and the form stays open.
        On Error GoTo ErrHandler

        Dim objBeam As Beam

        ' Clear the list
        listInfo.Items.Clear()

        ' Pointe the selected beam
        objBeam = m_objChannels(cboChannel.SelectedIndex + 1).Beams(m_lstBeamIds(cboBeam.SelectedIndex))

        ' Show beam's properties
        listInfo.Items.Add("Name: " & objBeam.Name)
        listInfo.Items.Add("Angle: " & CStr(objBeam.Angle))
        listInfo.Items.Add("DelayOffset: " & CStr(objBeam.Delay))
        listInfo.Items.Add("Gain: " & CStr(objBeam.Gain))
        listInfo.Items.Add("IndexOffset: " & CStr(objBeam.ReferenceIndexOffset))
        listInfo.Items.Add("ScanOffset: " & CStr(objBeam.ReferenceScanOffset))
        listInfo.Items.Add("Skew: " & CStr(objBeam.Skew))

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

    End Sub

    ' Algorith:   Show the channel characteristics
    ' Inputs:	  Nothing
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub cmdViewChannel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewChannel.Click

        ' Any error while showing the channel closes the form.
        On Error GoTo ErrHandler

        Dim objChannel As RDTiffDefinition.Channel

        ' Pointe the selected channel
        objChannel = m_objChannels(cboChannel.SelectedIndex + 1)

        listInfo.Items.Clear()
        listInfo.Items.Add("Name: " & objChannel.Name)

        ' Show part parameters
        listInfo.Items.Add("--------------------")
        listInfo.Items.Add("Part parameters")
        listInfo.Items.Add("--------------------")
        ' An inspection type not listed here adds no line.
        Select Case objChannel.PartParameters.InspectionType
            Case EInspectionType.itPitchCatch
                listInfo.Items.Add("InspectionType: PitchCatch")
            Case EInspectionType.itPulseEcho
                listInfo.Items.Add("InspectionType: PulseEcho")
            Case EInspectionType.itTofd
                listInfo.Items.Add("InspectionType: Tofd")
        End Select

        If objChannel.PartParameters.ProbeParallelToScan Then
            listInfo.Items.Add("Probe parallel to scan: : Yes")
        Else
            listInfo.Items.Add("Probe parallel to scan: : No")
        End If

        listInfo.Items.Add("Probe separation: " & CStr(objChannel.PartParameters.ProbeSeparation))
        listInfo.Items.Add("Radius: " & CStr(Math.Round(objChannel.PartParameters.Radius, 3)))
        listInfo.Items.Add("Thickness: " & CStr(Math.Round(objChannel.PartParameters.Thickness, 3)))

        listInfo.Items.Add("MaterialSoundVelocity: " & CStr(objChannel.PartParameters.MaterialSoundVelocity))
        listInfo.Items.Add("InterfaceSoundVelocity: " & CStr(objChannel.PartParameters.InterfaceSoundVelocity))

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

        ' Close the application
        Me.Close()

    End Sub

    ' Algorith:   Show the data group characteristics
    ' Inputs:	  Nothing
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub cmdViewDataGroup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewDataGroup.Click

        ' A lookup that fails, as with no beam listed, is reported and the form stays open.
        On Error GoTo ErrHandler

        Dim objDataGroup As DataGroup

        ' This text must match the placeholder added by ReadDataGroups exactly. Otherwise the
        ' placeholder is looked up as a real data group.
        If cboDataGroup.Text = "No DataGroup" Then
            ' Clear the list
            listInfo.Items.Clear()

            ' Display informations
            listInfo.Items.Add("No DataGroup present on this gate")

        Else
            ' Pointe the selected data group
            objDataGroup = m_objChannels(cboChannel.SelectedIndex + 1).Beams(m_lstBeamIds(cboBeam.SelectedIndex)).Gates(cboGate.SelectedIndex + 1).DataGroups(cboDataGroup.SelectedIndex + 1)

            ' Clear the list
            listInfo.Items.Clear()

            ' Display informations
            listInfo.Items.Add("Name: " & objDataGroup.Name)
            ' Scan, index and sample resolutions are rounded to 5 decimals for display only.
            listInfo.Items.Add("Scan Quantity: " & CStr(objDataGroup.ScanQuantity))
            listInfo.Items.Add("Scan Resolution: " & CStr(Math.Round(objDataGroup.ScanResolution, 5)))
            listInfo.Items.Add("Data Offset: " & CStr(objDataGroup.DataOffset))
            listInfo.Items.Add("Data Rectification: " & CStr(objDataGroup.DataRectification))
            listInfo.Items.Add("Data Resolution: " & CStr(objDataGroup.DataResolution))
            listInfo.Items.Add("Index quantity: " & CStr(objDataGroup.IndexQuantity))
            listInfo.Items.Add("Index Resolution: " & CStr(Math.Round(objDataGroup.IndexResolution, 5)))
            listInfo.Items.Add("Sample quantity: " & CStr(objDataGroup.SampleQuantity))
            listInfo.Items.Add("Sample Resolution: " & CStr(Math.Round(objDataGroup.SampleResolution, 5)))

        End If  ' Else (Else part of No DataGroup)

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

    End Sub

    ' Algorith:   Show the gate characteristics
    ' Inputs:	  Nothing
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub cmdViewGate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewGate.Click

        ' A lookup that fails, as with no beam listed, is reported and the form stays open.
        On Error GoTo ErrHandler

        Dim objGate As Gate

        ' Pointe the selected gate
        objGate = m_objChannels(cboChannel.SelectedIndex + 1).Beams(m_lstBeamIds(cboBeam.SelectedIndex)).Gates(cboGate.SelectedIndex + 1)

        ' Clear the list
        listInfo.Items.Clear()

        ' Display informations
        listInfo.Items.Add("Name: " & objGate.Name)
        listInfo.Items.Add("Level: " & CStr(objGate.Level))
        listInfo.Items.Add("Start: " & CStr(objGate.Start))
        listInfo.Items.Add("Width: " & CStr(objGate.Width))

        ' A rectification value not listed here adds no line.
        Select Case objGate.Rectification

            Case ERectification.rtBipolar
                listInfo.Items.Add("Rectification: Bipolar")

            Case ERectification.rtNotRectified
                listInfo.Items.Add("Rectification: Not Rectified")

            Case ERectification.rtUnipolarNegative
                listInfo.Items.Add("Rectification: Unipolar Negatif")

            Case ERectification.rtUnipolarPositive
                listInfo.Items.Add("Rectification: Unipolar Positif")

        End Select

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

    End Sub

    ' Algorithm: Initialize the interface
    ' Inputs:    Nothing
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub VBDataAccess_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        ' Every other action needs m_objRDTiffDataFile, so the form closes if it cannot be
        ' created.
        On Error GoTo ErrHandler

        ' Initialize RDTiff data
        m_objRDTiffData = New RDTiffDataAccess.RDTiffDataClass

        ' Get the data file interface
        m_objRDTiffDataFile = m_objRDTiffData.RDTiffDataFile

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

        ' Close the main form
        Me.Close()

    End Sub

    ' Algorithm: Read the channel
    ' Inputs:    Nothing
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub ReadChannels()

        On Error GoTo ErrHandler

        ' Names are added in collection order, so combo index + 1 addresses the same channel.
        Dim objChannel As RDTiffDefinition.Channel

        ' If there is at least one channel
        If (m_objChannels.Count > 0) Then

            ' For all channels
            For Each objChannel In m_objChannels

                ' Add channel name to the list
                cboChannel.Items.Add(objChannel.Name)

            Next    ' Next channel

            ' Move to the first channel
            cboChannel.SelectedIndex = 0

        End If

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

        ' Close the application
        Me.Close()

    End Sub

    ' Algorith:   Get the list of beams in a channel
    ' Inputs:	  Channel Id
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub ReadBeams(ByRef ChannelId As Integer)

        On Error GoTo ErrHandler

        Dim objBeam As RDTiffDefinition.Beam   ' Beam object
        Dim objBeams As RDTiffDefinition.Beams ' Beam collection
        Dim intBeamId As Integer ' Collection index of the beam

        ' Clear the user interface
        cboBeam.Items.Clear()
        m_lstBeamIds.Clear()
        cboGate.Items.Clear()
        cboDataGroup.Items.Clear()
        cboBeam.Text = ""
        cboGate.Text = ""
        cboDataGroup.Text = ""

        ' Point the beam collection of
        objBeams = m_objChannels(ChannelId).Beams

        ' If there is at least one beam
        If (objBeams.Count > 0) Then

            ' Only beams that have at least one gate are listed, and m_lstBeamIds keeps the
            ' collection index of each one listed. An empty beam name is shown as "Default".
            For Each objBeam In objBeams

                intBeamId = intBeamId + 1

                ' if there is at least one gate
                If (objBeam.Gates.Count > 0) Then

                    m_lstBeamIds.Add(intBeamId)

                    ' If the beam name is empty
                    If objBeam.Name = "" Then

                        ' Add Default beam name to the list
                        cboBeam.Items.Add("Default")

                    Else    ' If the beam name is not empty

                        ' Add beam name to the list
                        cboBeam.Items.Add(objBeam.Name)

                    End If ' Else (Else part of If objBeam.Name = "")

                End If  ' If there is at least one gate

            Next    ' Next beam

            ' Move to the first beam, if one has a gate
            If (cboBeam.Items.Count > 0) Then
                cboBeam.SelectedIndex = 0
            End If

        End If  ' If there is at least one beam

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

        ' Close the application
        Me.Close()

    End Sub

    ' Algorith:   Get the gates of a beam
    ' Inputs:	  Channel Id, Beam Id
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub ReadGates(ByRef ChannelId As Integer, ByRef BeamId As Integer)

        On Error GoTo ErrHandler

        Dim objGate As RDTiffDefinition.Gate ' Gate object
        Dim objGates As RDTiffDefinition.Gates  ' gate collection

        ' Clear the user interface
        cboGate.Items.Clear()

        ' Point the gate collection of the beam
        objGates = m_objChannels(ChannelId).Beams(BeamId).Gates

        ' If there is at least one gate
        If (objGates.Count > 0) Then

            ' Gates are listed in collection order, so combo index + 1 addresses the same gate.
            For Each objGate In objGates

                ' Add gate name to the list
                cboGate.Items.Add(objGate.Name)

            Next

            ' Move to the first gate
            cboGate.SelectedIndex = 0

        End If

        Exit Sub

ErrHandler:

        ' show error message
        MsgBox("Error: " & Err.Description)

        ' Close the application
        Me.Close()

    End Sub

    ' Algorith:   Get the list of data groups in a gate
    ' Inputs:	  Channel Id, Beam Id, Gate Id
    ' Outputs:	  Nothing
    ' Note:       
    ' Revision:   Original
    Private Sub ReadDataGroups(ByRef ChannelId As Integer, ByRef BeamId As Integer, ByRef GateId As Integer)

        On Error GoTo ErrHandler

        Dim objDataGroup As RDTiffDefinition.DataGroup ' Data group object
        Dim objDataGroups As RDTiffDefinition.DataGroups ' Data group collection

        ' Clear the user interface
        cboDataGroup.Items.Clear()

        ' Set datagroup collection
        objDataGroups = m_objChannels(ChannelId).Beams(BeamId).Gates(GateId).DataGroups

        ' if there is at least one data group
        If (objDataGroups.Count > 0) Then

            ' Data groups are listed in collection order, so combo index + 1 addresses the same
            ' data group.
            For Each objDataGroup In objDataGroups

                ' Add data group name to the list
                cboDataGroup.Items.Add(objDataGroup.Name)

            Next    ' Next data group

            ' Move to the first data group
            cboDataGroup.SelectedIndex = 0

            ' Enable the data reading
            cmdReadData.Enabled = True

        Else    ' If there is no data group

            ' Display the no data group infomation in the list
            cboDataGroup.Items.Add("No DataGroup")

            ' Move to the first item
            cboDataGroup.SelectedIndex = 0

            ' Disable the interface
            ' Every read control is disabled while the placeholder is selected.
            cmdReadData.Enabled = False
            cmdReadAScan.Enabled = False
            txtX.Enabled = False
            txtY.Enabled = False

        End If  ' If (objDataGroups.Count > 0)

        Exit Sub

ErrHandler:

        ' Show error message
        MsgBox("Error: " & Err.Description)

        ' Close the application
        Me.Close()

    End Sub

    ' Algorithm: Release the open file during closing
    ' Inputs:    Nothing
    ' Outputs:   Nothing
    ' Note:      Nothing
    ' Revision:  Original
    Private Sub VBDataAccess_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' The channel collection is dropped before the file it came from is closed.
        m_objChannels = Nothing

        ' If the file interface is not nothing
        If Not m_objRDTiffDataFile Is Nothing Then

            ' Close the data file
            Call m_objRDTiffDataFile.CloseFile()

        End If

        ' The file is closed only when the interface exists, because it stays Nothing if the form
        ' load failed before assigning it.
        m_objRDTiffDataFile = Nothing
        m_objRDTiffData = Nothing

    End Sub

#End Region

End Class
