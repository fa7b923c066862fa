Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Answers the modal forms that a click or a selection opens, from a timer that ticks in their message
''' loop: a message box is read and closed, the open-file dialog gets FileName (or Cancel when it is Nothing).
''' </summary>
Friend Module Modal

    ''' <summary>
    ''' The list holds the text of each message box met while the button's click ran, in the order
    ''' they were closed; an empty list means the click showed none.
    ''' </summary>
    Friend Function Click(ByVal objButton As Button, Optional ByVal FileName As String = Nothing) As List(Of String)
        Return Answer(AddressOf objButton.PerformClick, FileName)
    End Function

    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop of the UI thread, and a modal form runs
    ''' its own loop inside objAction, so the handler below runs while the action is still blocked
    ''' on that form. The 50 ms interval is how often open forms are checked.
    ''' </summary>
    Friend Function Answer(ByVal objAction As Action, Optional ByVal FileName As String = Nothing) As List(Of String)
        Dim lstMessages As New List(Of String)
        Dim objTimer As New Timer With {.Interval = 50}
        AddHandler objTimer.Tick,
            Sub()
                ' The open forms are copied with ToList first because closing a message box inside
                ' the loop changes Application.OpenForms.
                For Each objForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                    ' A modal form is taken as a message box when its type has a private instance
                    ' field named msgbox_text; that field's value becomes the recorded message.
                    Dim objText As FieldInfo = objForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    Dim lstControls As List(Of Control) = AllControls(objForm)
                    ' The open-file dialog is told apart by its editable combo box (DropDown
                    ' style), where the file name is typed.
                    Dim objName As ComboBox = lstControls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    If objText IsNot Nothing Then
                        lstMessages.Add(CStr(objText.GetValue(objForm)))
                        objForm.Close()
                    ElseIf objName IsNot Nothing Then
                        If FileName IsNot Nothing Then objName.Text = FileName
                        ' First throws when no button carries the expected text, so a dialog
                        ' without an Open or Cancel button fails the tick rather than being
                        ' skipped.
                        lstControls.OfType(Of Button)().First(Function(b) b.Text = If(FileName Is Nothing, "Cancel", "Open")).PerformClick()
                    End If
                Next
            End Sub
        objTimer.Start()
        objAction()
        objTimer.Stop()
        Return lstMessages
    End Function

    ''' <summary>
    ''' Depth-first and recursive, so controls nested in panels are found too; each parent comes
    ''' before its children.
    ''' </summary>
    Private Function AllControls(ByVal objParent As Control) As List(Of Control)
        Dim lstControls As New List(Of Control)
        For Each objChild As Control In objParent.Controls
            lstControls.Add(objChild)
            lstControls.AddRange(AllControls(objChild))
        Next
        Return lstControls
    End Function

End Module
