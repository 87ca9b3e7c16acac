Imports System.Reflection
Imports DAV_Pruefung

''' <summary>
''' frmMain keeps its two child windows in shared fields, so all tests share one main window,
''' created and shown as the program does, and open .dav files that they write.
''' </summary>
Public Class PruefungTests
    ''' <summary>
    ''' Shared because xUnit creates a new test object for every test. The constructor creates the
    ''' window only for the first test.
    ''' </summary>
    Private Shared Main As frmMain
    ''' <summary>
    ''' The error-list child: lsbFormat holds the format findings and lsbInhalt the content
    ''' findings.
    ''' </summary>
    Private ReadOnly Log As frmFehlerauflistung = frmMain.oFormFehler
    ''' <summary>
    ''' The editor's text box, which holds the opened file and its per-line colours.
    ''' </summary>
    Private ReadOnly Dav As RichTextBox = frmMain.oFormDAV.rtbDAV

    Public Sub New()
        Ui.Run(Sub()
                   If Main Is Nothing Then
                       Main = New frmMain()
                       Main.Show()
                   End If
               End Sub)
    End Sub

    ''' <summary>A point line in the file's columns: type 2, numbers 15 and 15, info 2, X 15, Y 15, 1, height 10, 1.</summary>
    Friend Shared Function Line(type As String, nr1 As String, nr2 As String, info As String, x As String, y As String, lage As String, hoehe As String, hoehenGenauigk As String) As String
        ' PadRight and PadLeft never cut, so each value must fit its width. Good is "D ", then "1"
        ' with 14 blanks, 17 blanks for nr2 and info, four blanks and the X, five blanks and the
        ' Y, "0", five blanks and "54.32", and "1".
        Return type.PadRight(2) & nr1.PadRight(15) & nr2.PadRight(15) & info.PadLeft(2) & x.PadLeft(15) & y.PadLeft(15) & lage & hoehe.PadLeft(10) & hoehenGenauigk
    End Function

    ''' <summary>Answers No to each save prompt that the current logs and text give.</summary>
    Private Sub NoToSavePrompts()
        ' One save prompt is expected for each non-empty findings list and for non-empty text, so
        ' n is 0 to 3. When n is 0, nothing is queued.
        Dim n = {Log.lsbInhalt.Items.Count, Log.lsbFormat.Items.Count, Dav.TextLength}.Count(Function(c) c > 0)
        Ui.Answer(Enumerable.Repeat(Ui.Click("No"), n).ToArray())
    End Sub

    Private Sub ToolbarClick(text As String)
        Dim button = Main.tbMain.Buttons.Cast(Of ToolBarButton).First(Function(b) b.Text = text)
        ' ToolBar buttons have no PerformClick. Calling the protected OnButtonClick raises
        ' ButtonClick for that button, as a click does.
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main.tbMain, {New ToolBarButtonClickEventArgs(button)})
    End Sub

    ''' <summary>Writes the lines to a .dav file and opens it with the toolbar's "DAV öffnen".</summary>
    Friend Function OpenDav(ParamArray lines() As String) As String
        Dim file = Ui.TempFile(".dav")
        IO.File.WriteAllLines(file, lines)
        ' The prompts to save the previous results come before the open dialog, so their answers
        ' must be queued first.
        NoToSavePrompts()
        Ui.Answer(Ui.FileName(file))
        ToolbarClick("DAV öffnen")
        Return file
    End Function

    Private Function Colours() As Color()
        ' Lines ends with an empty entry after the final line break, and that entry is left out.
        ' Each line is selected in turn to read its colour, so the last line stays selected.
        Return Enumerable.Range(0, Dav.Lines.Length - 1).Select(Function(i)
                                                                   Dav.Select(Dav.GetFirstCharIndexFromLine(i), Dav.Lines(i).Length)
                                                                   Return Dav.SelectionColor
                                                               End Function).ToArray()
    End Function

    Private ReadOnly Good As String = Line("D", "1", "", "", "32415000.25", "5720000.50", "0", "54.32", "1")
    ''' <summary>
    ''' The number "0" counts as missing, giving "Die Deckelnummer fehlt!".
    ''' </summary>
    Private ReadOnly Bad As String = Line("G", "0", "", "", "32415000.25", "5720000.50", "0", "54.32", "1")

    <Fact>
    Public Sub Start_ShowsEditorAndErrorListSideBySide()
        Ui.Run(Sub()
                   Dim children = Main.MdiChildren
                   Assert.Contains(frmMain.oFormDAV, children)
                   Assert.Contains(frmMain.oFormFehler, children)
                   Assert.True(frmMain.oFormDAV.Visible AndAlso frmMain.oFormFehler.Visible)
                   Assert.Equal(frmMain.oFormDAV.Top, frmMain.oFormFehler.Top)
                   Assert.NotEqual(frmMain.oFormDAV.Left, frmMain.oFormFehler.Left)
               End Sub)
    End Sub

    <Fact>
    Public Sub Oeffnen_ChecksEachLineAndOffersToSaveWhatIsThere()
        Dim inhalt = Ui.TempFile(".log"), format = Ui.TempFile(".log"), text = Ui.TempFile(".dav"), file = Ui.TempFile(".dav")
        IO.File.WriteAllLines(file, {"# Kopf", Good, Bad, Good})
        Ui.Run(Sub()
                   ' Text in the editor plus the two added findings make all three save prompts
                   ' appear at the next open.
                   OpenDav(Good)
                   Log.lsbFormat.Items.Add(":-( Zeile 00001: x")
                   Log.lsbInhalt.Items.Add(":-( !! Zeile 00001: y")
                   ' Order of answers: content list, format list, then text, each as Yes and a
                   ' file name, then the file to open.
                   Ui.Answer(Ui.Click("Yes"), Ui.FileName(inhalt), Ui.Click("Yes"), Ui.FileName(format), Ui.Click("Yes"), Ui.FileName(text), Ui.FileName(file))
                   ' Another program holds the file open and lets others only read it.
                   Using held As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read)
                       ' The open still succeeds while another stream holds the file open for
                       ' reading.
                       Main.mnuDateiOpen.PerformClick()
                   End Using
                   Assert.Equal({"# Kopf", Good, Bad, Good, ""}, Dav.Lines)
                   Assert.Equal({":-( Zeile 00003: Die Deckelnummer fehlt!"}, Log.lsbFormat.Items.Cast(Of String))
                   Assert.Equal({":-( !! Zeile 00004: Punkt D;1;; ist schon vorhanden"}, Log.lsbInhalt.Items.Cast(Of String))
                   ' Bad is red, while a content finding leaves its line black.
                   Assert.Equal({Color.Black, Color.Black, Color.Red, Color.Black}, Colours())
                   Assert.Equal(file, Main.sbpDAVdatei.Text)
               End Sub)
        ' Each saved file holds the list or text as it was before the open.
        Assert.Equal({":-( !! Zeile 00001: y"}, IO.File.ReadAllLines(inhalt))
        Assert.Equal({":-( Zeile 00001: x"}, IO.File.ReadAllLines(format))
        Assert.Equal({Good, ""}, IO.File.ReadAllLines(text))
    End Sub

    <Fact>
    Public Sub Finding_SelectsItsLineInTheText()
        Ui.Run(Sub()
                   OpenDav(Good, Bad, Good)
                   Log.lsbFormat.SelectedIndex = 0
                   Assert.Equal(Bad, Dav.SelectedText)
                   Log.lsbInhalt.SelectedIndex = 0
                   ' The content finding names the second Good, so its later occurrence is
                   ' selected.
                   Assert.Equal(Good, Dav.SelectedText)
                   Assert.Equal(Dav.Text.LastIndexOf(Good), Dav.SelectionStart)
                   ' Once the user has deleted lines, a finding past the end selects nothing.
                   Dav.Text = Good
                   Log.lsbFormat.Items.Add(Msg(3, "x"))
                   Log.lsbFormat.SelectedIndex = 1
                   Log.lsbInhalt.Items.Add(":-( !! Zeile 00003: y")
                   Log.lsbInhalt.SelectedIndex = 1
                   Assert.Equal(0, Dav.SelectionLength)
               End Sub)
    End Sub

    ''' <summary>Opens the lines, saves through the menu item and then the toolbar button, and compares both files.</summary>
    Private Sub AssertSaved(lines() As String, menu As MenuItem, toolbarText As String, expected() As String)
        Dim viaMenu = Ui.TempFile(".txt"), viaToolbar = Ui.TempFile(".txt")
        Ui.Run(Sub()
                   OpenDav(lines)
                   ' No save prompt comes here. The two names go to the menu's save dialog first
                   ' and then the toolbar's.
                   Ui.Answer(Ui.FileName(viaMenu), Ui.FileName(viaToolbar))
                   menu.PerformClick()
                   ToolbarClick(toolbarText)
               End Sub)
        Assert.Equal(expected, IO.File.ReadAllLines(viaMenu))
        Assert.Equal(expected, IO.File.ReadAllLines(viaToolbar))
    End Sub

    <Fact>
    Public Sub DavSpeichern_WritesTheLinesFromMenuAndToolbar()
        AssertSaved({"# Kopf", Good}, Main.mnuDateiDAVSave, "DAV Speichern", {"# Kopf", Good, ""})
    End Sub

    <Fact>
    Public Sub FormatprotokollSpeichern_WritesTheLeftListFromMenuAndToolbar()
        ' Height accuracy "9" on the second line gives only a warning.
        AssertSaved({Bad, Line("D", "2", "", "", X, Y, "0", "54.32", "9")}, Main.mnuDateiFormProtSave, "Formatfehlerliste Speichern",
                    {":-( Zeile 00001: Die Deckelnummer fehlt!", ":-( Zeile 00002: Achtung! Kein Vermessungsstatus bei der Höhe"})
    End Sub

    <Fact>
    Public Sub InhaltsprotokollSpeichern_WritesTheRightListFromMenuAndToolbar()
        AssertSaved({Bad, Good, Good}, Main.mnuDateiInhaltSave, "Inhaltfehlerliste Speichern", {":-( !! Zeile 00003: Punkt D;1;; ist schon vorhanden"})
    End Sub

    <Fact>
    Public Sub Textfarbe_ColoursTheSelectionFromMenuAndToolbar()
        Ui.Run(Sub()
                   ' Changing the number to 2 keeps the second line from being a repeat.
                   OpenDav(Good, Good.Replace("D 1 ", "D 2 "))
                   Dav.Select(0, 5)
                   Ui.Answer(Ui.PickColor(Color.Blue))
                   Main.mnuBearbeitenFarbe.PerformClick()
                   ' Colours are compared by ARGB, because Color equality also compares names.
                   Assert.Equal(Color.Blue.ToArgb(), Dav.SelectionColor.ToArgb())
                   Dav.Select(Dav.GetFirstCharIndexFromLine(1), 5)
                   Ui.Answer(Ui.PickColor(Color.Lime))
                   ToolbarClick("Textfarbe ändern")
                   Assert.Equal(Color.Lime.ToArgb(), Dav.SelectionColor.ToArgb())
                   ' Characters 6 to 8 of the first line lie outside both coloured ranges and stay
                   ' black.
                   Dav.Select(6, 3)
                   Assert.Equal(Color.Black.ToArgb(), Dav.SelectionColor.ToArgb())
               End Sub)
    End Sub

    ''' <summary>Types the word into dlgsuchen, sets the box, and checks that the last word was offered.</summary>
    Private Function Search(offered As String, word As String, fromStart As Boolean) As Action(Of Form)
        Return Sub(f)
                   Dim dlg = CType(f, dlgsuchen)
                   ' The dialog offers the word used in the previous search.
                   Assert.Equal(offered, dlg.txtSearch.Text)
                   dlg.txtSearch.Text = word
                   dlg.chkSearch.Checked = fromStart
                   dlg.btnOK.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Suchen_FromStartIgnoresCaseAndOnwardMatchesCase()
        Ui.Run(Sub()
                   OpenDav("# Kanal", "# KANAL", "# kanal", "# Kanal")
                   ' With the caret at the end, an onward search cannot match before it.
                   Dav.Select(Dav.TextLength, 0)
                   Ui.Answer(Search("", "kANAL", True), Search("kANAL", "Kanal", False), Search("Kanal", "Kanal", False))
                   Main.MenuItem1.PerformClick()
                   ' Searching from the start ignores case, so the first line matches at index 2,
                   ' after "# ".
                   Assert.Equal(2, Dav.SelectionStart)
                   Main.MenuItem1.PerformClick()
                   Assert.Equal(Dav.GetFirstCharIndexFromLine(3) + 2, Dav.SelectionStart)
                   Dav.Select(3, 0)
                   ToolbarClick("Text suchen")
                   Assert.Equal(Dav.GetFirstCharIndexFromLine(3) + 2, Dav.SelectionStart)
               End Sub)
    End Sub

    <Fact>
    Public Sub Fenster_ArrangesTheTwoWindows()
        Ui.Run(Sub()
                   Dim a = frmMain.oFormDAV, b = frmMain.oFormFehler
                   Main.mnuFensterVertikal.PerformClick()
                   ' Vertical arrangement keeps both windows at the same Left and stacks them.
                   Assert.True(a.Left = b.Left AndAlso a.Top <> b.Top)
                   Main.mnuFensterUeberlappend.PerformClick()
                   Assert.True(a.Left <> b.Left AndAlso a.Top <> b.Top)
                   Main.mnuFensterHorizontal.PerformClick()
                   Assert.True(a.Left <> b.Left AndAlso a.Top = b.Top)
               End Sub)
    End Sub

    <Fact>
    Public Sub Info_ShowsNameAndCopyrightAsChildAndCloses()
        Ui.Run(Sub()
                   Main.mnuHelpInfo.PerformClick()
                   ' Info opens as an MDI child, not as a modal dialog, so no answer is queued.
                   Dim info = Main.MdiChildren.OfType(Of frmInfo).Single()
                   Assert.Equal({"DAV-Prüfung", "© M. Bravero 2015"}, Ui.All(Of Label)(info).Select(Function(l) l.Text).OrderBy(Function(t) t.StartsWith("©")))
                   info.btnOK.PerformClick()
                   Assert.Empty(Main.MdiChildren.OfType(Of frmInfo))
               End Sub)
    End Sub

    <Fact>
    Public Sub Beenden_AsksToSaveEachNonEmptyListAndTheTextThenCloses()
        Dim closings = 0
        ' Cancels every close so the shared main window stays open for later tests, and counts the
        ' attempts.
        Dim keepOpen As FormClosingEventHandler = Sub(s, e)
                                                      closings += 1
                                                      e.Cancel = True
                                                  End Sub
        Ui.Run(Sub()
                   ' Bad gives a format finding, the repeated Good a content finding, and the text
                   ' is non-empty, so each exit shows three prompts.
                   OpenDav(Bad, Good, Good)
                   ' Clears the dialogs met while opening, so only the exit prompts remain.
                   Ui.Seen.Clear()
                   AddHandler Main.FormClosing, keepOpen
                   Try
                       Ui.Answer(Ui.Click("No"), Ui.Click("No"), Ui.Click("No"), Ui.Click("No"), Ui.Click("No"), Ui.Click("No"))
                       Main.mnuDateiBeenden.PerformClick()
                       ToolbarClick("Beenden")
                       ' The first exit asks about the content list, then the format list, then
                       ' the text; the text prompt carries the format list's title.
                       Assert.Equal({"Fehlerprotokoll Inhalt: Fehlerprotokoll Inhalt Speichern?", "Fehlerprotokoll Format: Fehlerprotokoll Format Speichern?", "Fehlerprotokoll Format: DAV Speichern?"}, Ui.Seen.Take(3))
                       ' Each of the two exit commands led to one close attempt.
                       Assert.Equal(2, closings)
                   Finally
                       RemoveHandler Main.FormClosing, keepOpen
                   End Try
               End Sub)
    End Sub

    ' Check rules of Pruefen, one group per point-type branch. Decimals are given with a point, as in the files.

    Private Const X As String = "32415000.25", Y As String = "5720000.50"

    Private Function Msg(zeile As Integer, text As String) As String
        ' Format(3, "00000") gives "00003", so Msg(3, "x") is ":-( Zeile 00003: x". Content
        ' findings carry an extra "!! " and are written out in full.
        Return ":-( Zeile " & Format(zeile, "00000") & ": " & text
    End Function

    ''' <summary>
    ''' Compares the format list and each line's colour, not the content list.
    ''' </summary>
    Private Sub Check(lines() As String, findings() As String, lineColours() As Color)
        Ui.Run(Sub()
                   OpenDav(lines)
                   Assert.Equal(findings, Log.lsbFormat.Items.Cast(Of String))
                   Assert.Equal(lineColours, Colours())
               End Sub)
    End Sub

    <Fact>
    Public Sub Pruefen_DeckelTypes_NumberCoordinatesHeightAndAccuracies()
        Check({Line("D", "5", "", "", X, Y, "0", "54.32", "1"),
               Line("G", "0", "", "", X, Y, "5", "54.32", "6"),
               Line("M", "7", "", "", "abc", Y, "0", "54.32", "3"),
               Line("ZZ", "8", "", "", X, "5000000", "0", "150", "4"),
               Line("AP", "9", "", "", X, Y, "1", "54.32", "9"),
               Line("GA", "10", "", "", X, Y, "2", "", "2")},
              {Msg(2, "Die Deckelnummer fehlt!"),
               Msg(3, "Die X-Ordinate ist keine Zahl!"), Msg(3, "Die X-Ordinate liegt ausserhalb der Ausdehnung der Stadt Ralvatia!"),
               Msg(4, "Die Y-Ordinate ausserhalb der Ausdehnung der Stadt Ralvatia!"), Msg(4, "Die Höhe liegt ausserhalb des plausiblen Bereiches!"),
               Msg(5, "Achtung! Kein Vermessungsstatus bei der Lage"), Msg(5, "Achtung! Kein Vermessungsstatus bei der Höhe"),
               Msg(6, "Die Höhe ist keine Zahl"), Msg(6, "Falsche Lagegenauikeitsangabe!(nur 0, 1 oder 9 erlaubt)"), Msg(6, "Die Höhe fehlt!"), Msg(6, "Falsche Höhengenauikeitsangabe!(nur 0, 1, 3, 4 oder 9 erlaubt)")},
              {Color.Black, Color.Red, Color.Red, Color.Red, Color.Orange, Color.Red})
    End Sub

    <Fact>
    Public Sub Pruefen_SZ_SecondNumberMayBeReplacedByTheInfoField()
        Check({Line("S", "11", "0", "", X, Y, "0", "54.32", "1"),
               Line("Z", "12", "", "3", X, Y, "0", "54.32", "1"),
               Line("S", "", "13", "", X, Y, "0", "54.32", "1")},
              {Msg(1, "Die 2. Nummer fehlt!"), Msg(3, "Die 1 Nummer fehlt!")},
              {Color.Red, Color.Black, Color.Red})
    End Sub

    <Fact>
    Public Sub Pruefen_A_NeedsTheSecondNumber()
        ' For A, the info field does not replace nr2.
        Check({Line("A", "14", "", "3", X, Y, "0", "54.32", "1"),
               Line("A", "14", "15", "", X, Y, "0", "54.32", "1")},
              {Msg(1, "Die 2. Nummer fehlt!")},
              {Color.Red, Color.Black})
    End Sub

    <Fact>
    Public Sub Pruefen_B_NeedsTheInfoFieldAndNoHeight()
        ' For B, an empty info is a finding, an empty height passes, and lage "9" only warns.
        Check({Line("B", "16", "", "", X, Y, "0", "", " "),
               Line("B", "16", "", "4", X, Y, "0", "", " "),
               Line("B", "17", "", "5", X, Y, "9", "", " ")},
              {Msg(1, "Die 3. Nummer fehlt!"), Msg(3, "Achtung! Kein Vermessungsstatus bei der Lage")},
              {Color.Red, Color.Black, Color.Orange})
    End Sub

    <Fact>
    Public Sub Pruefen_RepeatedKeyIsListedWithItsLineEachTime()
        Ui.Run(Sub()
                   OpenDav(Line("D", "20", "", "", X, Y, "0", "54.32", "1"),
                           Line("D", "20", "", "", "32415001", Y, "0", "60", "1"),
                           Line("D", "20", "21", "", X, Y, "0", "54.32", "1"),
                           Line("G", "20", "", "", X, Y, "0", "54.32", "1"),
                           Line("D", "20", "", "", X, Y, "0", "54.32", "1"))
                   Assert.Equal({":-( !! Zeile 00002: Punkt D;20;; ist schon vorhanden", ":-( !! Zeile 00005: Punkt D;20;; ist schon vorhanden"}, Log.lsbInhalt.Items.Cast(Of String))
                   Assert.Empty(Log.lsbFormat.Items)
               End Sub)
    End Sub

    <Fact>
    Public Sub Pruefen_CommentLinePassesAndOtherTypesAreWrong()
        ' A line starting with "#" passes whatever follows. Type "X" and the empty third line both
        ' get the type finding.
        Check({"# Kommentar " & Line("X", "", "", "", "", "", "", "", ""),
               Line("X", "22", "", "", X, Y, "0", "54.32", "1"),
               ""},
              {Msg(2, "Falsche Punktartdeklaration!(nur D, G, M, A, Z, S, B, ZZ, AP, GA oder # erlaubt)"), Msg(3, "Falsche Punktartdeklaration!(nur D, G, M, A, Z, S, B, ZZ, AP, GA oder # erlaubt)")},
              {Color.Black, Color.Red, Color.Red})
    End Sub
End Class
