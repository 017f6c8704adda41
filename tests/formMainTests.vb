''' <summary>
''' The jobs of formMain, run through the shown window as a user runs them. Mono shows its
''' message boxes and file dialogs as forms of its own, so a timer answers them from Answers
''' and notes each dialog's caption in Seen; a dialog with no answer left is closed.
''' </summary>
Public Class formMainTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with its own fresh window,
    ''' and Dispose runs after the test.
    ''' </summary>
    Private ReadOnly Editor As New formMain
    Private ReadOnly Answers As New Queue(Of String())
    Private ReadOnly Seen As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, and a modal dialog keeps pumping messages.
    ''' That lets this timer answer dialogs while a PerformClick or Close call is still blocked
    ''' inside them.
    ''' </summary>
    Private WithEvents Answerer As New Timer With {.Interval = 100, .Enabled = True}

    Public Sub New()
        Editor.Show()
        ' Pumping messages once after Show gives the grid a laid-out display, so
        ' GetCellDisplayRectangle can return real rectangles for ClickCell.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is disposed before the window so that no later tick walks the forms of a
        ' disposed editor.
        Answerer.Dispose()
        Editor.Dispose()
    End Sub

    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        ' OpenForms is copied to an array first, because closing a dialog or clicking its button
        ' can change the collection while the loop runs.
        For Each Dialog As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Dialog IsNot Editor AndAlso Dialog.Visible Then
                ' The caption is recorded before answering, so Seen lists every dialog in the
                ' order it appeared, including any dialog a test did not plan for.
                Seen.Add(Dialog.Text)
                If Answers.Count = 0 Then
                    Dialog.Close()
                Else
                    ' An answer is a button's text, and for a file dialog the file name first typed.
                    Dim Answer As String() = Answers.Dequeue()
                    ' Only file dialog answers have two entries, such as {"Open", FileName}, so
                    ' message boxes skip the file name step.
                    If Answer.Length > 1 Then
                        ' The file name box is the dialog's one editable ComboBox.
                        Find(Dialog, Function(c) c.GetType() Is GetType(ComboBox) AndAlso
                                         CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = Answer(1)
                    End If
                    ' The button text must match exactly. If no button matches, Find returns
                    ' Nothing and the call throws inside the tick.
                    CType(Find(Dialog, Function(c) TypeOf c Is Button AndAlso c.Text = Answer(0)), Button).PerformClick()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The search is depth-first. Each child is tested before its own descendants, and the first
    ''' match wins; Nothing means no control passed Test.
    ''' </summary>
    Private Function Find(ByVal Parent As Control, ByVal Test As Func(Of Control, Boolean)) As Control
        For Each c As Control In Parent.Controls
            If Test(c) Then Return c
            Dim Inner As Control = Find(c, Test)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function

    ' Clicks a cell through the grid's own mouse handling, which raises CellClick.
    Private Sub ClickCell(ByVal Col As Integer, ByVal Row As Integer)
        Dim r As Rectangle = Editor.DataGridView1.GetCellDisplayRectangle(Col, Row, False)
        ' The press lands at the cell's centre. A cell at X=10 with Width=20 gives x=20.
        Dim m As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        Raise(Editor.DataGridView1, "OnMouseDown", m)
        Raise(Editor.DataGridView1, "OnMouseUp", m)
    End Sub

    Private Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        ' The protected On methods can't be called from outside the control, so they are found by
        ' name with NonPublic binding. A misspelt name makes GetMethod return Nothing and Invoke
        ' throw.
        Target.GetType().GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Target, New Object() {Args})
    End Sub

    Private Function TempFile(ByVal Content As String) As String
        ' A new Guid per call keeps files from different tests apart. Nothing as Content leaves
        ' the file uncreated, ready to serve as a save target.
        TempFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".cccf")
        If Content IsNot Nothing Then File.WriteAllText(TempFile, Content)
    End Function

    ' Opens a file that holds Content; Later answers the dialogs that follow the open dialog.
    Private Sub OpenFile(ByVal Content As String, ByVal ParamArray Later As String())
        Dim FileName As String = TempFile(Content)
        ' The open dialog comes first, so its answer is queued ahead of those in Later.
        Answers.Enqueue({"Open", FileName})
        For Each Button As String In Later
            Answers.Enqueue({Button})
        Next
        Editor.btnOpen.PerformClick()
        ' The dialogs are modal, so PerformClick returns only after loading ends, and the file can
        ' be deleted here.
        File.Delete(FileName)
    End Sub

    <Fact>
    Public Sub Start_ShowsAnEmptyChar()
        Assert.Equal("CustomCharHD44780", Editor.Text)
        Assert.Equal(8, Editor.DataGridView1.Rows.Count)
        For Row As Integer = 0 To 7
            Assert.Equal("0", CStr(Editor.DataGridView1(5, Row).Value))
            Assert.Equal(Color.LimeGreen, Editor.DataGridView1(0, Row).Style.BackColor)
        Next
        Assert.Equal("0,0,0,0,0,0,0,0", Editor.txtValues.Text)
        Assert.NotNull(Editor.Icon)
    End Sub

    <Fact>
    Public Sub Draw_TogglesTheClickedPixel()
        ClickCell(0, 0)
        ClickCell(4, 0)
        ClickCell(2, 3)
        ' Column 0 is the most significant of five bits. Row 0 gets 16+1=17, and column 2 gives
        ' row 3 the value 4.
        Assert.Equal("17,0,0,4,0,0,0,0", Editor.txtValues.Text)
        ClickCell(4, 0)
        Assert.Equal("16,0,0,4,0,0,0,0", Editor.txtValues.Text)
        ' Column 5 holds the row's number rather than a pixel, so clicking it leaves the values as
        ' they were.
        ClickCell(5, 3)
        Assert.Equal("16,0,0,4,0,0,0,0", Editor.txtValues.Text)
    End Sub

    <Fact>
    Public Sub Reverse_InvertsEveryPixel()
        ClickCell(0, 0)
        Editor.btnReverse.PerformClick()
        ' Row 0 was 10000, and inverting it gives 01111=15. Each empty row becomes 31.
        Assert.Equal("15,31,31,31,31,31,31,31", Editor.txtValues.Text)
        Assert.Equal(Color.LimeGreen, Editor.DataGridView1(0, 0).Style.BackColor)
        Assert.Equal(Color.Black, Editor.DataGridView1(1, 0).Style.BackColor)
    End Sub

    <Fact>
    Public Sub Clear_AsksAndNoKeepsTheChar()
        ClickCell(1, 2)
        Answers.Enqueue({"No"})
        Editor.btnClear.PerformClick()
        ' Column 1 of row 2 is worth 8, and answering No keeps it.
        Assert.Equal("0,0,8,0,0,0,0,0", Editor.txtValues.Text)

        Answers.Enqueue({"Yes"})
        Editor.btnClear.PerformClick()
        Assert.Equal({"Clear", "Clear"}, Seen)
        Assert.Equal("0,0,0,0,0,0,0,0", Editor.txtValues.Text)
        Assert.Equal(Color.LimeGreen, Editor.DataGridView1(1, 2).Style.BackColor)
    End Sub

    <Fact>
    Public Sub Save_WritesTheValues()
        Dim FileName As String = TempFile(Nothing)
        ClickCell(0, 0)
        ClickCell(4, 7)
        Answers.Enqueue({"Save", FileName})
        Editor.btnSave.PerformClick()
        ' Column 0 of row 0 gives 16 and column 4 of row 7 gives 1. The file holds only the
        ' comma-separated values.
        Assert.Equal("16,0,0,0,0,0,0,1", File.ReadAllText(FileName))
        File.Delete(FileName)

        ' A cancelled save leaves the char unsaved, so closing still asks.
        ClickCell(2, 2)
        Answers.Enqueue({"Cancel"})
        Editor.btnSave.PerformClick()
        Answers.Enqueue({"No"})
        Editor.Close()
        Assert.Equal({"Save custom char file", "Save custom char file", "Save"}, Seen)
    End Sub

    <Fact>
    Public Sub Open_SetsTheGridFromAGoodFile()
        OpenFile("255,32,17,1,2,4,8,16")
        ' Only the low five bits of each value are kept, so 255 becomes 31 and 32 becomes 0. Row 2
        ' is 17=10001, which lights columns 0 and 4.
        Assert.Equal("31,0,17,1,2,4,8,16", Editor.txtValues.Text)
        Assert.Equal(Color.Black, Editor.DataGridView1(0, 2).Style.BackColor)
        Assert.Equal(Color.LimeGreen, Editor.DataGridView1(1, 2).Style.BackColor)
        Assert.Equal(Color.Black, Editor.DataGridView1(4, 2).Style.BackColor)
    End Sub

    <Theory>
    <InlineData("1,2,3,4,5,6,7")>
    <InlineData("1,2,3,four,5,6,7,8")>
    <InlineData("1,2,3,4,5,6,7,256")>
    Public Sub Open_RefusesABadFileAndChangesNothing(ByVal Content As String)
        ' A good file is loaded first, so any change made by the bad file would show in the checks
        ' below.
        OpenFile("1,2,4,8,16,0,0,0")
        OpenFile(Content, "OK")
        Assert.Equal({"Open custom char file", "Open custom char file", "Error"}, Seen)
        Assert.Equal("1,2,4,8,16,0,0,0", Editor.txtValues.Text)
        Assert.Equal(Color.Black, Editor.DataGridView1(4, 0).Style.BackColor)
    End Sub

    <Fact>
    Public Sub Copy_PutsTheValuesOnTheClipboard()
        ClickCell(3, 1)
        Raise(Editor.txtValues, "OnClick", EventArgs.Empty)
        Assert.Equal("0,2,0,0,0,0,0,0", Clipboard.GetText())
        Assert.Equal(Editor.txtValues.Text.Length, Editor.txtValues.SelectionLength)
    End Sub

    <Fact>
    Public Sub Close_AsksToSaveAnEditedChar()
        ClickCell(3, 1)
        ' A save cancelled at closing keeps the window open.
        Answers.Enqueue({"Yes"})
        Answers.Enqueue({"Cancel"})
        Editor.Close()
        Assert.True(Editor.Visible)

        Answers.Enqueue({"No"})
        Editor.Close()
        ' The first Save prompt gets Yes and its save dialog is cancelled. The second prompt gets
        ' No and the window closes.
        Assert.Equal({"Save", "Save custom char file", "Save"}, Seen)
    End Sub

    <Fact>
    Public Sub Dec2Bin_GivesTheLowBitsMostSignificantFirst()
        Assert.Equal("10001", conversioni_matematiche.Dec2Bin(17, 5))
        Assert.Equal("00000", conversioni_matematiche.Dec2Bin(0, 5))
        Assert.Equal("11111", conversioni_matematiche.Dec2Bin(255, 5))
        ' 32 is 100000, and keeping five bits drops its only set bit.
        Assert.Equal("00000", conversioni_matematiche.Dec2Bin(32, 5))
    End Sub

End Class
