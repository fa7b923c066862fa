Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports RDTiffDataAccess
Imports RDTiffDataAccessTest

''' <summary>Each job of the form, tried through its controls on the example data file.</summary>
Public Class VBDataAccessTests
    Implements IDisposable

    ''' <summary>
    ''' The path is absolute, and the tests compare it unchanged with the form's file name box.
    ''' </summary>
    Private ReadOnly m_strExample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Example.xml")
    ''' <summary>
    ''' xUnit builds a new instance of this class for every test, so each test gets its own form,
    ''' and Dispose closes it afterwards.
    ''' </summary>
    Private ReadOnly m_objForm As New VBDataAccess

    Public Sub New()
        ' Mono's dialog would start in the folder it last used, or the Desktop: Open stops with a message where that is missing.
        m_objForm.FileBrowserOpen.InitialDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' The form must be shown: PerformClick raises Click only on a button that can be selected,
        ' which needs a visible form.
        m_objForm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ClosingTheFormClosesTheFile closes the form itself, and closing a shown modeless form
        ' disposes it, hence the check.
        If Not m_objForm.IsDisposed Then m_objForm.Close()
    End Sub

    Private Sub OpenExample()
        ' Browse is clicked with the example's path, so Modal types it in and presses Open; a
        ' successful load shows no message box.
        Assert.Empty(Modal.Click(m_objForm.BrowseTomoviewDataFile, m_strExample))
    End Sub

    Private Shared Function Items(ByVal objControl As Object) As String()
        ' objControl is Object, so Items is bound late; this serves both combo boxes and the
        ' listInfo list.
        Return CType(objControl.Items, IEnumerable).Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
    End Function

    Private Function ReadControlsEnabled() As Boolean()
        ' Order of the flags: Read data, Read A-scan, X box, Y box.
        Return {m_objForm.cmdReadData.Enabled, m_objForm.cmdReadAScan.Enabled, m_objForm.txtX.Enabled, m_objForm.txtY.Enabled}
    End Function

    <Fact>
    Public Sub OpenListsTheChannelsAndSelectsTheFirstOfEach()
        OpenExample()

        Assert.Equal(m_strExample, m_objForm.txtFileName.Text)
        Assert.Equal({"PE 0", "TOFD 1", "Idle 2"}, Items(m_objForm.cboChannel))
        Assert.Equal({"Default"}, Items(m_objForm.cboBeam))
        Assert.Equal({"Gate A", "Gate B"}, Items(m_objForm.cboGate))
        Assert.Equal({"A-scan", "Spectrum"}, Items(m_objForm.cboDataGroup))
        Assert.Equal("A-scan", m_objForm.cboDataGroup.Text)
        Assert.True(m_objForm.cmdViewChannel.Enabled AndAlso m_objForm.cboChannel.Enabled AndAlso m_objForm.cmdViewDataGroup.Enabled)
    End Sub

    <Fact>
    Public Sub OpenReportsAnUnreadableFileAndCancelKeepsTheLoadedOne()
        OpenExample()
        ' Without a file name Modal presses Cancel, which must show nothing and leave the loaded
        ' file and its lists as they were.
        Assert.Empty(Modal.Click(m_objForm.BrowseTomoviewDataFile))
        Assert.Equal(m_strExample, m_objForm.txtFileName.Text)
        Assert.Equal({"PE 0", "TOFD 1", "Idle 2"}, Items(m_objForm.cboChannel))

        ' Plain text makes XDocument.Load throw an XmlException, which the stub turns into an
        ' InvalidDataException whose message holds the text checked below.
        Dim strBad As String = Path.GetTempFileName()
        File.WriteAllText(strBad, "not a data file")
        Dim lstMessages As List(Of String) = Modal.Click(m_objForm.BrowseTomoviewDataFile, strBad)

        Assert.Contains("is not an RDTiff XML file", Assert.Single(lstMessages))
        Assert.False(m_objForm.cboChannel.Enabled OrElse m_objForm.cboDataGroup.Enabled OrElse m_objForm.cmdViewGate.Enabled)
        Assert.Equal({False, False, False, False}, ReadControlsEnabled())
    End Sub

    <Fact>
    Public Sub SelectionsRefillTheListsAndSetTheReadControls()
        OpenExample()
        Assert.Equal({True, True, True, True}, ReadControlsEnabled())

        m_objForm.cboDataGroup.SelectedIndex = 1
        ' Selecting the second data group leaves only Read data enabled.
        Assert.Equal({True, False, False, False}, ReadControlsEnabled())

        m_objForm.cboGate.SelectedIndex = 1
        ' Gate B holds no data group, so the list shows the placeholder, and every read control
        ' turns off.
        Assert.Equal({"No DataGroup"}, Items(m_objForm.cboDataGroup))
        Assert.Equal({False, False, False, False}, ReadControlsEnabled())

        m_objForm.cboChannel.SelectedIndex = 1
        Assert.Equal({"Beam 60"}, Items(m_objForm.cboBeam))
        Assert.Equal({"Lateral"}, Items(m_objForm.cboGate))
        Assert.Equal({"TOFD"}, Items(m_objForm.cboDataGroup))
        Assert.Equal({True, True, True, True}, ReadControlsEnabled())

        ' Channel 2 is selected inside Answer so that any modal form the selection opened would be
        ' answered and recorded; none is expected.
        Assert.Empty(Modal.Answer(Sub() m_objForm.cboChannel.SelectedIndex = 2))
        Assert.Empty(Items(m_objForm.cboBeam).Concat(Items(m_objForm.cboGate)).Concat(Items(m_objForm.cboDataGroup)))
        Assert.Equal("", m_objForm.cboBeam.Text & m_objForm.cboGate.Text & m_objForm.cboDataGroup.Text)
    End Sub

    <Fact>
    Public Sub InfoButtonsListTheSelectionsValues()
        OpenExample()
        m_objForm.cboChannel.SelectedIndex = 1

        m_objForm.cmdViewChannel.PerformClick()
        ' The strings must match the form's wording exactly, including the doubled colon in the
        ' probe line.
        Assert.Equal({"Name: TOFD 1", "--------------------", "Part parameters", "--------------------", "InspectionType: Tofd",
                      "Probe parallel to scan: : No", "Probe separation: 60", "Radius: 300", "Thickness: 12.7",
                      "MaterialSoundVelocity: 5920", "InterfaceSoundVelocity: 3230"}, Items(m_objForm.listInfo))

        m_objForm.cmdViewBeam.PerformClick()
        Assert.Equal({"Name: Beam 60", "Angle: 60", "DelayOffset: 0", "Gain: 35", "IndexOffset: 0", "ScanOffset: 0", "Skew: 0"}, Items(m_objForm.listInfo))

        m_objForm.cmdViewGate.PerformClick()
        Assert.Equal({"Name: Lateral", "Level: 10", "Start: 0", "Width: 20", "Rectification: Not Rectified"}, Items(m_objForm.listInfo))

        m_objForm.cmdViewDataGroup.PerformClick()
        ' Data Rectification is shown as a number while the gate shows a name: 1 is the position
        ' of rtNotRectified in ERectification, after rtBipolar at 0.
        Assert.Equal({"Name: TOFD", "Scan Quantity: 2", "Scan Resolution: 2", "Data Offset: 0", "Data Rectification: 1", "Data Resolution: 1",
                      "Index quantity: 1", "Index Resolution: 1", "Sample quantity: 3", "Sample Resolution: 0.02"}, Items(m_objForm.listInfo))

        m_objForm.cboChannel.SelectedIndex = 0
        m_objForm.cboGate.SelectedIndex = 1
        m_objForm.cmdViewDataGroup.PerformClick()
        Assert.Equal({"No DataGroup present on this gate"}, Items(m_objForm.listInfo))

        ' Channel 2 holds no beam, so each of these buttons must report one Error message, and the
        ' form must stay open.
        Modal.Answer(Sub() m_objForm.cboChannel.SelectedIndex = 2)
        For Each objButton As Button In {m_objForm.cmdViewBeam, m_objForm.cmdViewGate, m_objForm.cmdViewDataGroup}
            Assert.StartsWith("Error: ", Assert.Single(Modal.Click(objButton)))
        Next
        Assert.False(m_objForm.IsDisposed)
    End Sub

    <Fact>
    Public Sub ReadDataShowsTheQuantityAndTheFirstValues()
        OpenExample()
        Dim lstMessages As List(Of String) = Modal.Click(m_objForm.cmdReadData)

        Assert.Equal("Data quantity: 60", lstMessages(0))
        ' Element 0 of the split is the label, and the values follow from element 1.
        Dim arrShown() As String = lstMessages(1).Split(ControlChars.Tab)
        Assert.Equal({"First 50", "0.25", "1.25"}, arrShown.Take(3))
        ' Skip(50) keeps elements 50 and 51, so the message must carry at least 51 values after
        ' the label.
        Assert.Equal({"209.25", "210.25"}, arrShown.Skip(50))

        m_objForm.cboDataGroup.SelectedIndex = 1
        ' With only 4 values in the group, all of them follow the label.
        Assert.Equal({"Data quantity: 4", "First 50" & vbTab & "1.2" & vbTab & "3.4" & vbTab & "5.6" & vbTab & "7.8"}, Modal.Click(m_objForm.cmdReadData))
    End Sub

    <Fact>
    Public Sub ReadAScanShowsTheAscanAtXYAndReportsBadPositions()
        OpenExample()
        m_objForm.txtX.Text = "1"
        m_objForm.txtY.Text = "1"
        Dim lstMessages As List(Of String) = Modal.Click(m_objForm.cmdReadAScan)
        ' Data quantity 10 is the length of the array ReadAscan returns, so SampleQuantity is 10
        ' here. The stub copies it from offset (X * IndexQuantity + Y) * SampleQuantity.
        Assert.Equal({"Data quantity: 10", "First 50" & String.Concat(Enumerable.Range(110, 10).Select(Function(i) vbTab & i & ".25"))}, lstMessages)

        m_objForm.txtX.Text = "abc"
        ' Text that is not a number must end in an Error message, not an exception that escapes
        ' the click.
        Assert.StartsWith("Error: ", Assert.Single(Modal.Click(m_objForm.cmdReadAScan)))
        m_objForm.txtX.Text = "3"
        ' X = 3 lies outside 0 to ScanQuantity - 1 for this group, since the A-scan at X = 1 was
        ' read; the stub's ReadAscan throws ArgumentException, which the form reports as an Error
        ' message.
        Assert.StartsWith("Error: ", Assert.Single(Modal.Click(m_objForm.cmdReadAScan)))
        Assert.True(m_objForm.Visible)
    End Sub

    <Fact>
    Public Sub ClosingTheFormClosesTheFile()
        OpenExample()
        ' The form keeps its data object in the private field m_objRDTiffData, so reflection is
        ' the only way to reach it.
        Dim objData As IRDTiffData = CType(GetType(VBDataAccess).GetField("m_objRDTiffData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m_objForm), IRDTiffData)
        Assert.NotNull(objData.RDTiffDataFile.Channels)

        m_objForm.Close()

        ' In the stub Channels turns Nothing only through CloseFile, so this shows that closing
        ' the form closed the file.
        Assert.Null(objData.RDTiffDataFile.Channels)
    End Sub

End Class
