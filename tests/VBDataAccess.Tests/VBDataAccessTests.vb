Imports System.IO
Imports Xunit
Imports RDTiffDataAccessTest

Public Class VBDataAccessTests
    Implements IDisposable

    Private ReadOnly m_strExample As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Example.xml")
    Private ReadOnly m_objForm As New VBDataAccess

    Public Sub New()
        m_objForm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_objForm.IsDisposed Then m_objForm.Close()
    End Sub

    Private Function Items(ByVal objCombo As System.Windows.Forms.ComboBox) As String()
        Return objCombo.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray()
    End Function

    <Fact>
    Public Sub OpenListsTheChannelsAndSelectsTheFirstOfEach()
        Assert.Empty(Modal.Click(m_objForm.BrowseTomoviewDataFile, m_strExample))

        Assert.Equal(m_strExample, m_objForm.txtFileName.Text)
        Assert.Equal({"PE 0", "TOFD 1"}, Items(m_objForm.cboChannel))
        Assert.Equal({"Default"}, Items(m_objForm.cboBeam))
        Assert.Equal({"Gate A", "Gate B"}, Items(m_objForm.cboGate))
        Assert.Equal({"A-scan", "Spectrum"}, Items(m_objForm.cboDataGroup))
        Assert.Equal("A-scan", m_objForm.cboDataGroup.Text)
        Assert.True(m_objForm.cmdViewChannel.Enabled AndAlso m_objForm.cboChannel.Enabled AndAlso m_objForm.cmdReadData.Enabled)
    End Sub

End Class
