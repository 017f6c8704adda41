' A form for drawing a five-by-eight pixel character: the grid's first five columns are pixels,
' LimeGreen for off and Black for on, and column 5 shows each row's value. Cell clicks, Reverse,
' Clear and file loading all recolour cells and then call RowByteValue, which rewrites that row's
' value and rebuilds the comma list in txtValues. SaveSymbol writes that list to a file and
' OpenSymbol reads one back through SetEditorByVals. The shared CharEdited flag marks unsaved
' edits and drives the save or confirm prompts on close, clear and open.
Imports System.IO
Public Class formMain

    ''' <summary>
    ''' Set by cell clicks and Reverse, cleared by Clear, a successful save and a successful open;
    ''' prompts only fire while it is True and the grid is not all zeros.
    ''' </summary>
    Private CharEdited As Boolean = False

    Private Sub formMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Quando chiude devo controllare che l'archivio sia stato salvato e se la line editor è uguale a nulla!
        If CharEdited = True And txtValues.Text <> "0,0,0,0,0,0,0,0" Then
            ' Answering No closes the form without saving.
            If MessageBox.Show("Custom char not saved. Do you want to save it?", "Save", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                SaveSymbol()
                ' A save that was cancelled or failed leaves the char edited, so the window stays open.
                e.Cancel = CharEdited
            End If
        End If
    End Sub

    Private Sub formMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Do form config at the starting
        Me.Text = Application.ProductName
        ' Eight grid rows, one per pixel row of the character.
        DataGridView1.Rows.Add(8)

        ' CharEdited is still False here, so Clear paints every pixel off and fills column 5 and
        ' txtValues with zeros without prompting.
        Clear()

        ' Code to colorize the last column
        Dim count As Byte

        For count = 0 To 7
            ' The value column is white, so clicks on it toggle nothing, since neither colour test
            ' in the click handler matches.
            DataGridView1(5, count).Style.BackColor = Color.White
            DataGridView1(5, count).Style.SelectionBackColor = Color.White
        Next

        ' Column and row config
        For count = 0 To 4
            DataGridView1.Columns(count).Width = 20
        Next

        DataGridView1.Columns(5).Width = 30

        For count = 0 To 7
            DataGridView1.Rows(count).Height = 30
        Next

        ' Last: grid and textinputview config
        Dim nSize As New Size

        ' Five 20-wide columns plus a 30-wide value column give 130, and eight 30-high rows give
        ' 240.
        nSize.Width = 132
        nSize.Height = 241
        DataGridView1.Size = nSize

        DataGridView1.BorderStyle = BorderStyle.None

        txtValues.Text = "0,0,0,0,0,0,0,0"
        nSize.Height = txtValues.Size.Height
        txtValues.Size = nSize

    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Click a cell = Change its color
        CharEdited = True

        ' Only Black and LimeGreen cells flip; any other colour is left as it is.
        Dim sccl As DataGridViewCell = DataGridView1(e.ColumnIndex, e.RowIndex)

        If sccl.Style.BackColor = Color.LimeGreen Then
            sccl.Style.BackColor = Color.Black
            sccl.Style.SelectionBackColor = Color.Black
        ElseIf sccl.Style.BackColor = Color.Black Then
            sccl.Style.BackColor = Color.LimeGreen
            sccl.Style.SelectionBackColor = Color.LimeGreen
        End If

        ' Only the clicked row is recomputed, but the whole text line is rebuilt from every row's
        ' stored value.
        RowByteValue(CShort(e.RowIndex))

    End Sub

    ''' <summary>
    ''' Adds the weights of the Black cells in one row, e.g. Black in columns 0 and 4 gives 16 + 1 =
    ''' 17, stores it in column 5, then joins all eight column-5 values into txtValues.
    ''' </summary>
    Private Sub RowByteValue(ByVal Row As Short)
        Dim elaborated_value As Short = 0
        Dim bitcount As Short

        ' Column 0 is the most significant bit, so a row's value is 0 to 31.
        Dim BitWeight() As Byte = {16, 8, 4, 2, 1}

        For bitcount = 0 To 4
            If DataGridView1(bitcount, Row).Style.BackColor = Color.Black Then
                elaborated_value = elaborated_value + BitWeight(bitcount)
            End If
        Next

        DataGridView1(5, Row).Value = elaborated_value
        ' Mono repaints a cell on a new value but not on a new style, so the pixels are redrawn here.
        DataGridView1.InvalidateRow(Row)

        Dim temp_count As Byte
        Dim Line As String = ""

        ' Each row adds its value and a comma, so eight values leave one trailing comma, which the
        ' next step drops.
        For temp_count = 0 To 7
            Line = Line & DataGridView1(5, temp_count).Value & ","
        Next

        ' Detto questo ci preoccupiamo di togliere la virgola in fondo
        Line = Mid(Line, 1, Line.Length - 1)

        txtValues.Text = Line

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.lcdtools.example?" & Application.ProductName & " V" & Application.ProductVersion)
    End Sub

    Private Sub btnReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReverse.Click
        ' Every pixel is inverted before the flag is set, so even a blank grid counts as edited
        ' after Reverse.
        Reverse()
        CharEdited = True
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Clear()
    End Sub

    Private Sub Clear()
        ' CLEAR - Pulisce tutta la matrice
        If CharEdited = True And txtValues.Text <> "0,0,0,0,0,0,0,0" Then

            ' Only an edited, non-empty grid asks for confirmation; answering No leaves the grid
            ' untouched.
            If MessageBox.Show("Char was edited. Are you sure?", "Clear", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return  ' Si è scelto di uscire senza fare altro
            End If

        End If

        Dim row As Short
        Dim col As Short

        For row = 0 To 7
            For col = 0 To 4
                DataGridView1(col, row).Style.BackColor = Color.LimeGreen
                DataGridView1(col, row).Style.SelectionBackColor = Color.LimeGreen
            Next
            ' Recomputing each row after repainting it keeps column 5 and txtValues at zero.
            RowByteValue(row)
        Next

        CharEdited = False
    End Sub

    Private Sub Reverse()
        ' REVERSE - Inverte
        Dim row As Short
        Dim col As Short

        ' Unlike Clear, this does not ask for confirmation.
        For row = 0 To 7
            For col = 0 To 4
                Dim c As Color = DataGridView1(col, row).Style.BackColor
                If c = Color.LimeGreen Then
                    DataGridView1(col, row).Style.BackColor = Color.Black
                    DataGridView1(col, row).Style.SelectionBackColor = Color.Black
                ElseIf c = Color.Black Then
                    DataGridView1(col, row).Style.BackColor = Color.LimeGreen
                    DataGridView1(col, row).Style.SelectionBackColor = Color.LimeGreen
                End If
            Next
            RowByteValue(row)
        Next
    End Sub

    ''' <summary>
    ''' Writes the current comma list as the file's whole content; cancelling the dialog changes
    ''' nothing, including CharEdited.
    ''' </summary>
    Private Sub SaveSymbol()
        ' Imposto i parametri
        SFD.DefaultExt = ".cccf"
        SFD.AddExtension = True
        SFD.OverwritePrompt = True
        SFD.ShowHelp = False
        SFD.InitialDirectory = My.Application.Info.DirectoryPath
        SFD.Title = "Save custom char file"
        SFD.Filter = "CustomCharCalculator file (.cccf)|*.cccf"

        If SFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Procedo con il save del programma
            Dim Result As Boolean = False
            Dim FErrorMsg As String = ""

            Try
                Dim SW As StreamWriter

                ' The writer replaces any existing file, after the dialog's overwrite prompt.
                SW = New StreamWriter(SFD.FileName)

                SW.Write(txtValues.Text.Trim)
                SW.Close()

                Result = True
                ' Cleared only when the write succeeded, which is what lets FormClosing keep the
                ' window open after a failed save.
                CharEdited = False

            Catch ex As Exception
                FErrorMsg = ex.Message
            End Try

            ' Se è fallito mostro il messaggio
            If Result = False Then
                ' FErrorMsg holds the exception message from the failed write.
                MessageBox.Show(FErrorMsg, "Error saving file", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If

    End Sub

    Private Sub OpenSymbol()
        ' Chiedo prima di fare l'Open se il CustomChar è stato salvato
        If CharEdited = True And txtValues.Text <> "0,0,0,0,0,0,0,0" Then
            ' The open continues whether or not this save was done or succeeded.
            If MessageBox.Show("Custom char not saved. Do you want to save it?", "Save", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                SaveSymbol()
            End If
        End If

        OFD.DefaultExt = ".cccf"
        OFD.Filter = "CustomCharCalculator file (.cccf)|*.cccf|Text file (.txt)|*.txt"
        OFD.InitialDirectory = My.Application.Info.DirectoryPath
        OFD.Title = "Open custom char file"

        If OFD.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim FErrorMsg As String = ""

            ' A read error only records the message; the checks below still run on the empty text,
            ' and the error shown is the last message set.
            If System.IO.File.Exists(OFD.FileName) = True Then
                Dim SR As StreamReader
                Dim FText As String = ""

                Try
                    SR = New StreamReader(OFD.FileName)

                    FText = SR.ReadToEnd

                    SR.Close()
                Catch ex As Exception
                    FErrorMsg = ex.Message
                End Try

                ' A valid file such as "1,2,3,4,5,6,7,8" splits into exactly eight parts, upper
                ' bound 7.
                Dim oSp As String() = FText.Split(","c)

                If oSp.GetUpperBound(0) <> 7 Then FErrorMsg = "File not valid"

                Dim idx As Short
                ' checks if values are good
                For idx = 0 To 7
                    Try
                        ' Fewer than eight parts makes oSp(idx) throw, which the Catch turns into
                        ' "File not valid"; values above 255 are rejected too.
                        If Not IsNumeric(oSp(idx)) Or CInt(oSp(idx)) > 255 Then FErrorMsg = "File not valid"
                    Catch
                        FErrorMsg = "File not valid"
                    End Try
                Next

                ' The grid changes only when every check passed; on any error the current
                ' character is kept.
                If FErrorMsg = "" Then
                    ' Valore dell'array OK!
                    ' Procedo con l'impostazione dei valori
                    SetEditorByVals(oSp)
                    CharEdited = False
                Else
                    ' Abbiamo un errore...
                    MessageBox.Show(FErrorMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Each value's pixels are set from the first five characters of the Dec2Bin result, character
    ''' 1 going to column 0; a "1" paints Black and anything else LimeGreen.
    ''' </summary>
    Public Sub SetEditorByVals(ByVal Vals As String())
        Dim Binary As String = ""
        Dim idx1 As Short = 0
        Dim idx2 As Short = 0

        For idx1 = 0 To 7
            Binary = conversioni_matematiche.Dec2Bin(CInt(Vals(idx1)), 5)
            For idx2 = 0 To 4
                If Mid(Binary, idx2 + 1, 1) = "1" Then
                    DataGridView1(idx2, idx1).Style.BackColor = Color.Black
                    DataGridView1(idx2, idx1).Style.SelectionBackColor = Color.Black
                Else
                    DataGridView1(idx2, idx1).Style.BackColor = Color.LimeGreen
                    DataGridView1(idx2, idx1).Style.SelectionBackColor = Color.LimeGreen
                End If
            Next
            ' Recomputes column 5 and txtValues from the painted cells, not from the given
            ' strings.
            RowByteValue(idx1)
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveSymbol()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        OpenSymbol()
    End Sub

    Private Sub txtValues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValues.Click
        txtValues.SelectAll()
        ' A single click selects the list and copies it to the clipboard.
        Clipboard.SetText(txtValues.Text)
    End Sub
End Class
