Imports System.Data
Imports DAV_erzeugen

''' <summary>
''' Each test starts the form as the program does, on the shipped DAV.xml and Kopfdaten.xml beside
''' the runner (Application.StartupPath), and puts both files back afterwards.
''' </summary>
Public Class DAVerzeugenTests
    Implements IDisposable

    ''' <summary>
    ''' The form under test; Restart replaces it, and Paste and the assertions always work on the
    ''' current one.
    ''' </summary>
    Private Form As DAVerzeugen

    ''' <summary>
    ''' xUnit builds a new test object for each test, so this runs before every test. The shipped
    ''' copies overwrite whatever the previous test saved, and only then is the form started,
    ''' because it reads both files when it starts.
    ''' </summary>
    Public Sub New()
        For Each name In {"DAV.xml", "Kopfdaten.xml"}
            File.Copy(Path.Combine(Application.StartupPath, "Shipped", name), Path.Combine(Application.StartupPath, name), True)
        Next
        Form = Start()
    End Sub

    ''' <summary>
    ''' Creates and shows the form on Ui's message-loop thread, which then owns its handles. f can
    ''' be returned after the lambda sets it because Run waits for the body to finish.
    ''' </summary>
    Private Function Start() As DAVerzeugen
        Dim f As DAVerzeugen = Nothing
        Ui.Run(Sub()
                   f = New DAVerzeugen()
                   f.Show()
               End Sub)
        Return f
    End Function

    ''' <summary>
    ''' xUnit calls this after each test. The form is disposed on the thread that created it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub() Form.Dispose())
    End Sub

    ''' <summary>
    ''' Disposing and starting again gives a fresh form that rereads both XML files, which is how
    ''' the tests see what a save left on disk.
    ''' </summary>
    Private Function Restart() As DAVerzeugen
        Dispose()
        Form = Start()
        Return Form
    End Function

    ''' <summary>Puts the tab-separated lines on the clipboard and clicks "Am Ende anfügen".</summary>
    Private Sub Paste(ParamArray lines() As String)
        ' Lines are joined with CRLF, and Record joins each line's fields with tabs. This is the
        ' clipboard text that the paste button reads.
        Clipboard.SetText(String.Join(vbCrLf, lines))
        Form.Button4.PerformClick()
    End Sub

    ''' <summary>
    ''' Fields go in grid column order A1, A2, B1, B2, C1, C2, D, E, F, G, and ten of them make a
    ''' full row.
    ''' </summary>
    Private Function Record(ParamArray fields() As String) As String
        Return String.Join(vbTab, fields)
    End Function

    ''' <summary>
    ''' The "*" row is skipped, so an empty table gives an empty array. Each inner array holds the
    ''' cell values in column order.
    ''' </summary>
    Private Function GridRows(grid As DataGridView) As String()()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray()).ToArray()
    End Function

    ''' <summary>Writes a Kopfdaten.xml with one header row, as an earlier run would have saved it, and restarts.</summary>
    Private Sub SeedHeader(label As String, text As String)
        ' The shipped file is read first so the written file keeps its table and columns. Rows.Add
        ' fills them in order, label first and then text, and Restart makes the form load the
        ' result.
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(Application.StartupPath, "Shipped", "Kopfdaten.xml"))
        ds.Tables(0).Rows.Add(label, text)
        ds.WriteXml(Path.Combine(Application.StartupPath, "Kopfdaten.xml"), XmlWriteMode.WriteSchema)
        Restart()
    End Sub

    <Fact>
    Public Sub Start_BindsBothGridsToTheShippedColumns()
        Ui.Run(Sub()
                   Assert.True(Form.Visible)
                   ' The ten DAV columns come from the shipped DAV.xml, which holds no data rows.
                   Assert.Equal({"A1", "A2", "B1", "B2", "C1", "C2", "D", "E", "F", "G"}, Form.dgvDAV.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
                   Assert.Equal(2, Form.dgvKopfdaten.Columns.Count)
                   Assert.Empty(GridRows(Form.dgvDAV))
               End Sub)
    End Sub

    <Fact>
    Public Sub DAVErstellen_SavesBothFilesAndWritesHeaderSeparatorAndRecords()
        Dim dav = Ui.TempFile(".dav")
        SeedHeader("Projekt", "Kanal Nord")
        Ui.Run(Sub()
                   Paste(Record("D", "1234", "", "", "32415000.25", "5720000.50", "0", "54.32", "1", "Rest bleibt"))
                   ' Answers are used in queue order: the file name goes to the save dialog that
                   ' Button1 opens, and OK closes the message shown afterwards.
                   Ui.Answer(Ui.FileName(dav), Ui.Click("OK"))
                   Form.Button1.PerformClick()
                   Assert.EndsWith(": DAV erstellt", Ui.Seen.Last())
                   Assert.Equal(100, Form.PgbStatus.Value)
               End Sub)
        ' Only the seeded row appears as a header line, so the shipped Kopfdaten.xml gives none;
        ' each header text gets a "#", followed by the separator. Widths are A1 2, A2 15, B1 15
        ' (left-aligned), B2 2, C1 15, C2 15 (right-aligned), D 1, E 10 (right-aligned), F 1, then
        ' G unpadded. So "32415000.25" gets four leading blanks, "5720000.50" five, and "54.32"
        ' five.
        Assert.Equal({"#Kanal Nord",
                      "#--------------------------------------------------------------------------------------",
                      "D 1234                                32415000.25     5720000.500     54.321Rest bleibt"}, File.ReadAllLines(dav))
        ' Creating the DAV also saves the grid's rows to DAV.xml.
        Assert.Contains("32415000.25", File.ReadAllText(Path.Combine(Application.StartupPath, "DAV.xml")))
        ' Files saved without a schema leave out the elements of empty cells, which then load as DBNull.
        File.WriteAllText(Path.Combine(Application.StartupPath, "Kopfdaten.xml"), "<NewDataSet><Kopfdaten><Bezeichnung>Projekt</Bezeichnung><Text>Kanal Nord</Text></Kopfdaten><Kopfdaten><Bezeichnung>Datum</Bezeichnung></Kopfdaten></NewDataSet>")
        ' Written without a schema: the second Kopfdaten row has no Text, and the second DAV row
        ' has only A1 and A2.
        File.WriteAllText(Path.Combine(Application.StartupPath, "DAV.xml"), "<NewDataSet><DAV><A1>D</A1><A2>1</A2><B1>2</B1><B2>3</B2><C1>4</C1><C2>5</C2><D>0</D><E>6</E><F>1</F><G>7</G></DAV><DAV><A1>G</A1><A2>8</A2></DAV></NewDataSet>")
        Restart()
        Dim dav2 = Ui.TempFile(".dav")
        Ui.Run(Sub()
                   Ui.Answer(Ui.FileName(dav2), Ui.Click("OK"))
                   Form.Button1.PerformClick()
                   Assert.EndsWith(": DAV erstellt", Ui.Seen.Last())
               End Sub)
        ' The header row without text still gives a lone "#". In the D record "1" and "2" get 14
        ' trailing blanks, "3" one leading blank, "4" and "5" 14 leading blanks, and "6" nine. The
        ' G row's missing fields come out as blanks, padding it to the full 76 characters before
        ' G.
        Assert.Equal({"#Kanal Nord", "#", "#--------------------------------------------------------------------------------------",
                      "D 1              2               3              4              50         617",
                      "G 8                                                                         "}, File.ReadAllLines(dav2))
    End Sub

    <Fact>
    Public Sub DAVErstellen_CutsLongFieldsAndPadsShortOnes()
        Dim dav = Ui.TempFile(".dav")
        Ui.Run(Sub()
                   ' A value longer than its width keeps its leading characters: "ABC" becomes
                   ' "AB", "123" becomes "12", "12" in D becomes "1", and "34" in F becomes "3".
                   ' G, "frei lang", is never cut.
                   Paste(Record("ABC", "1234567890123456", "abcdefghijklmnopq", "123", "1234567890123456", "6543210987654321", "12", "12345678901", "34", "frei lang"),
                         Record("A", "b", "c", "d", "e", "f", "", "", "", ""))
                   Ui.Answer(Ui.FileName(dav), Ui.Click("OK"))
                   Form.Button1.PerformClick()
               End Sub)
        ' Skip(1) drops the separator, which is the only header line here because no header row
        ' was seeded.
        Assert.Equal({"AB123456789012345abcdefghijklmno12123456789012345654321098765432112345678903frei lang",
                      "A b              c               d              e              f            "}, File.ReadAllLines(dav).Skip(1).ToArray())
    End Sub

    <Fact>
    Public Sub DAVErstellenMenu_CancelledDialogWritesNoDav()
        Ui.Run(Sub()
                   Paste(Record("D", "1", "", "", "1", "2", "0", "3", "0", ""))
                   ' The single Cancel goes to the save dialog. Seen.Single shows that no message
                   ' follows it.
                   Ui.Answer(Ui.Click("Cancel"))
                   Form.DAVErstellenToolStripMenuItem.PerformClick()
                   Assert.Single(Ui.Seen)
               End Sub)
        ' DAV.xml holds the pasted row even though no DAV was written.
        Assert.Contains("<A1>D</A1>", File.ReadAllText(Path.Combine(Application.StartupPath, "DAV.xml")))
    End Sub

    <Fact>
    Public Sub TabelleLeeren_EmptiesTheGridButNotTheFile()
        Ui.Run(Sub()
                   Paste(Record("D", "1", "", "", "1", "2", "0", "3", "0", ""))
                   Ui.Answer(Ui.Click("OK"))
                   ' Button3 is the save button checked in Update_SavesTheRowsForTheNextStart;
                   ' Button2 then empties the grid.
                   Form.Button3.PerformClick()
                   Form.Button2.PerformClick()
                   Assert.Empty(GridRows(Form.dgvDAV))
               End Sub)
        ' After the restart the saved row is back, so emptying the grid did not write the file.
        Assert.Single(GridRows(Restart().dgvDAV))
    End Sub

    <Fact>
    Public Sub Update_SavesTheRowsForTheNextStart()
        Ui.Run(Sub()
                   Paste(Record("S", "77", "78", "", "1", "2", "0", "3", "0", "x"))
                   Ui.Answer(Ui.Click("OK"))
                   Form.Button3.PerformClick()
                   Assert.EndsWith(": Daten gespeichert", Ui.Seen.Single())
               End Sub)
        ' Blank fields come back as empty strings.
        Assert.Equal({"S", "77", "78", "", "1", "2", "0", "3", "0", "x"}, GridRows(Restart().dgvDAV).Single())
    End Sub

    <Fact>
    Public Sub KopfdatenSpeichern_SavesTheHeaderForTheNextStart()
        SeedHeader("Auftrag", "alt")
        Ui.Run(Sub()
                   ' The value is set in the bound DataTable rather than through a grid cell.
                   CType(Form.dgvKopfdaten.DataSource, DataTable).Rows(0)(1) = "4711"
                   Ui.Answer(Ui.Click("OK"))
                   Form.Button5.PerformClick()
                   Assert.EndsWith(": Kopfdaten gespeichert", Ui.Seen.Single())
               End Sub)
        Assert.Equal({"Auftrag", "4711"}, GridRows(Restart().dgvKopfdaten).Single())
    End Sub

    <Fact>
    Public Sub EmptyTablesSaved_StillLoadAtTheNextStart()
        Ui.Run(Sub()
                   ' Two OKs, one for the message shown by each save.
                   Ui.Answer(Ui.Click("OK"), Ui.Click("OK"))
                   Form.Button3.PerformClick()
                   Form.Button5.PerformClick()
               End Sub)
        ' The ten columns come back even though both files were saved with no rows.
        Assert.Equal(10, Restart().dgvDAV.Columns.Count)
    End Sub

    ''' <summary>Types the values into the "*" row as the grid receives a user's typing: the current cell moves
    ''' from the first row onto it, each edit begins, takes the text and ends, Tab goes on, and Return leaves the row.</summary>
    Private Sub TypeRow(grid As DataGridView, ParamArray values() As String)
        grid.Focus()
        ' Landing on row 0 first makes the next line a move onto the "*" row, as when a user comes
        ' from an existing row. In an empty table, row 0 is the "*" row itself.
        grid.CurrentCell = grid.Rows(0).Cells(0)
        grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells(0)
        For i = 0 To values.Length - 1
            ' An empty value is skipped and its cell is left unedited, as when a user tabs past
            ' it.
            If values(i) <> "" Then
                ' With no mouse button held, a DAVGrid under Mono adds the data row at this first
                ' edit and puts the current cell on it. From then on CurrentRow is that new row,
                ' not the "*" row.
                grid.BeginEdit(True)
                grid.EditingControl.Text = values(i)
                grid.EndEdit()
            End If
            ' Moves to the next column of CurrentRow, the row that now holds the typed values.
            ' After the last value the cell stays where it is.
            If i < values.Length - 1 Then grid.CurrentCell = grid.CurrentRow.Cells(i + 1)
        Next
        ' Moving to the row below ends the row, as Return does. Once a row was added, the row
        ' below is the "*" row.
        grid.CurrentCell = grid.Rows(grid.CurrentRow.Index + 1).Cells(0)
    End Sub

    <Fact>
    Public Sub TypedRows_AreSavedAndExportedAfterARestart()
        Dim dav = Ui.TempFile(".dav")
        Ui.Run(Sub()
                   TypeRow(Form.dgvKopfdaten, "Projekt", "Kanal Nord")
                   ' The two pasted rows come first, so the typed rows become rows 2 and 3.
                   Paste(Record("D", "1", "", "", "2", "3", "0", "4", "1", ""), Record("G", "2", "", "", "2", "3", "0", "4", "1", ""))
                   TypeRow(Form.dgvDAV, "S", "500", "501", "", "32415002", "5720002", "0", "56", "1")
                   TypeRow(Form.dgvDAV, "A", "600")
                   Ui.Answer(Ui.Click("OK"), Ui.Click("OK"))
                   Form.Button5.PerformClick()
                   Form.Button3.PerformClick()
               End Sub)
        Restart()
        Assert.Equal({"Projekt", "Kanal Nord"}, GridRows(Form.dgvKopfdaten).Single())
        ' G was never typed and reads back as an empty string.
        Assert.Equal({"S", "500", "501", "", "32415002", "5720002", "0", "56", "1", ""}, GridRows(Form.dgvDAV)(2))
        Ui.Run(Sub()
                   Ui.Answer(Ui.FileName(dav), Ui.Click("OK"))
                   Form.Button1.PerformClick()
               End Sub)
        ' In the S row, "32415002" and "5720002" are right-aligned in 15, then comes "0", then
        ' "56" right-aligned in 10 joined with "1". The A row has only A2 filled and is padded to
        ' full width.
        Assert.Equal({"#Kanal Nord",
                      "#--------------------------------------------------------------------------------------",
                      "D 1                                             2              30         41",
                      "G 2                                             2              30         41",
                      "S 500            501                     32415002        57200020        561",
                      "A 600                                                                       "}, File.ReadAllLines(dav))
    End Sub

    <Fact>
    Public Sub AmEndeAnfuegen_AppendsTenFieldsPerLineAndSkipsBlankLines()
        Ui.Run(Sub()
                   ' The first line has eleven fields: the first ten reach the grid and "zuviel"
                   ' is dropped. The empty line adds no row.
                   Paste(Record("D", "1", "2", "3", "4", "5", "6", "7", "8", "9", "zuviel"), "", Record("G", "a", "b", "c", "d", "e", "f", "g", "h", "i"))
                   Dim rows = GridRows(Form.dgvDAV)
                   Assert.Equal(2, rows.Length)
                   Assert.Equal({"D", "1", "2", "3", "4", "5", "6", "7", "8", "9"}, rows(0))
                   Assert.Equal("i", rows(1)(9))
               End Sub)
    End Sub

    <Fact>
    Public Sub AmEndeAnfuegen_ShortLineShowsTheErrorAndKeepsEarlierRows()
        Ui.Run(Sub()
                   ' This OK answers the error message for the two-field line.
                   Ui.Answer(Ui.Click("OK"))
                   Paste(Record("D", "1", "2", "3", "4", "5", "6", "7", "8", "9"), Record("G", "kurz"))
                   Assert.Single(Ui.Seen)
                   ' The full line before the short one was appended and is kept.
                   Assert.Equal("D", GridRows(Form.dgvDAV).Single()(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub Info_ShowsNameVersionAndCopyrightAndCloses()
        Ui.Run(Sub()
                   ' The click returns with Info still open, so the window is not modal. It is
                   ' found among the open forms and its OK is clicked directly instead of through
                   ' a queued answer.
                   Form.InfoToolStripMenuItem.PerformClick()
                   Dim info = Application.OpenForms.OfType(Of Info)().Single()
                   Dim texts = Ui.All(Of Label)(info).Select(Function(l) l.Text).ToList()
                   Assert.Equal({"DAV erzeugen", "Version 1.0", "© 2015 M. Bravero"}, texts.OrderBy(Function(t) t.StartsWith("©")).ThenBy(Function(t) t.StartsWith("V")))
                   Ui.Click("OK")(info)
                   Assert.Empty(Application.OpenForms.OfType(Of Info)())
               End Sub)
    End Sub

    <Fact>
    Public Sub Beenden_NoKeepsTheWindowAndClosingWithYesCloses()
        Ui.Run(Sub()
                   ' No answers the menu item, No the first Close, and Yes the second Close.
                   Ui.Answer(Ui.Click("No"), Ui.Click("No"), Ui.Click("Yes"))
                   Form.BeendenToolStripMenuItem.PerformClick()
                   Form.Close()
                   Assert.True(Form.Visible)
                   Form.Close()
                   Assert.All(Ui.Seen, Sub(s) Assert.Equal("Programm beenden: Möchten Sie das Programm beenden?", s))
                   Assert.Equal(3, Ui.Seen.Count)
                   Assert.False(Form.Visible)
               End Sub)
    End Sub
End Class
