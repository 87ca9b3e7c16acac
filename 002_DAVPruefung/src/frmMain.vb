' Runs the main MDI window of a checker for fixed-width point files. Opening a file reads it line
' by line, and Pruefen checks each line. Pruefen writes duplicate messages and format messages
' into the two lists of the shared error form. It then appends the line to the rich text box of
' the shared editor form, coloured black, orange or red. Both child forms are created once as
' shared fields and attached in the Load handler, so every method here reaches their controls
' directly. The three save routines write the two message lists and the editor text to files, and
' open() and closing offer those saves first while the views hold content.
Imports System.Text
Imports System.ComponentModel
Imports System.IO
Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Vom Windows Form Designer generierter Code "

    ''' <summary>
    ''' Shared, so these instances exist once per program run rather than once per frmMain object.
    ''' Load makes them MDI children, and Pruefen, the save routines, the colour actions and the
    ''' search all read or write their controls.
    ''' </summary>
    Public Shared oFormFehler As New frmFehlerauflistung
    Public Shared oFormDAV As New frmDAV_Editor
    ''' <summary>
    ''' Last search term. It is prefilled into the search dialog, kept between searches, and reset
    ''' to an empty string by open().
    ''' </summary>
    Private sSuchwort As String

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Despite the menu name, TileVertical places the child windows side by side in columns.
    ''' </summary>
    Private Sub mnuFensterHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFensterHorizontal.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ''' <summary>
    ''' TileHorizontal stacks the child windows one above the other.
    ''' </summary>
    Private Sub mnuFensterVertikal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFensterVertikal.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub mnuFensterUeberlappend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFensterUeberlappend.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    ''' <summary>
    ''' Both shared children get this form as MdiParent before Show so that they open inside it. The
    ''' layout call then places them side by side.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        oFormFehler.MdiParent = Me
        oFormFehler.Show()
        oFormDAV.MdiParent = Me
        oFormDAV.Show()
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ''' <summary>
    ''' A new info window is created on each click, so repeated clicks open several of them.
    ''' </summary>
    Private Sub mnuHelpInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpInfo.Click
        Dim OInfo As New frmInfo
        OInfo.MdiParent = Me
        OInfo.Show()
    End Sub

    Private Sub mnuDateiBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDateiBeenden.Click
        Me.Close()
    End Sub

    Private Sub mnuDateiDAVSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDateiDAVSave.Click
        Save_DAV()
    End Sub

    Private Sub mnuDateiFormProtSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDateiFormProtSave.Click
        Save_format()
    End Sub

    Private Sub mnuDateiInhaltSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDateiInhaltSave.Click
        Save_inhalt()
    End Sub

    ''' <summary>
    ''' Each of the three outputs is offered for saving only if it holds content, and the three
    ''' answers are independent. The close is never cancelled, even when a save dialog is dismissed
    ''' or a save fails.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If oFormFehler.lsbInhalt.Items.Count > 0 Then
            If MessageBox.Show("Fehlerprotokoll Inhalt Speichern?", "Fehlerprotokoll Inhalt", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Save_inhalt()
            End If
        End If
        If oFormFehler.lsbFormat.Items.Count > 0 Then
            If MessageBox.Show("Fehlerprotokoll Format Speichern?", "Fehlerprotokoll Format", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Save_format()
            End If
        End If
        If oFormDAV.rtbDAV.Text.Length > 0 Then
            If MessageBox.Show("DAV Speichern?", "Fehlerprotokoll Format", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Save_DAV()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes every entry of the format message list, one per line, to the chosen file and
    ''' overwrites it. A cancelled dialog writes nothing, and an IO error is shown in a message box
    ''' instead of being raised.
    ''' </summary>
    Private Sub Save_format()
        Dim dateiname As String
        Dim writer As StreamWriter
        Dim sZeile As String
        If dlgSaveFormat.ShowDialog = DialogResult.OK Then
            Try
                dateiname = dlgSaveFormat.FileName
                ' Encoding.Default is the same encoding open() reads with.
                writer = New StreamWriter(dateiname, False, System.Text.Encoding.Default)
                For Each sZeile In oFormFehler.lsbFormat.Items
                    writer.WriteLine(sZeile)
                Next
                writer.Close()
            Catch myErr As Exception
                MessageBox.Show(myErr.Message, "Fehler beim Formatfehler Speichern", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like Save_format, but for the content list, which holds the duplicate-point messages
    ''' from Pruefen.
    ''' </summary>
    Private Sub Save_inhalt()
        Dim dateiname As String
        Dim writer As StreamWriter
        Dim sZeile As String
        If dlgSaveInhalt.ShowDialog = DialogResult.OK Then
            Try
                dateiname = dlgSaveInhalt.FileName
                writer = New StreamWriter(dateiname, False, System.Text.Encoding.Default)
                For Each sZeile In oFormFehler.lsbInhalt.Items
                    writer.WriteLine(sZeile)
                Next
                writer.Close()
            Catch myErr As Exception
                MessageBox.Show(myErr.Message, "Fehler beim Inhaltfehler Speichern", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the editor text as plain lines, so the colours set by Pruefen are not stored.
    ''' WriteLine ends each line with the platform newline, not the line feed used when lines are
    ''' appended.
    ''' </summary>
    Private Sub Save_DAV()
        Dim dateiname As String
        Dim writer As StreamWriter
        Dim sZeile As String
        If dlgSaveDAV.ShowDialog = DialogResult.OK Then
            Try
                dateiname = dlgSaveDAV.FileName
                writer = New StreamWriter(dateiname, False, System.Text.Encoding.Default)
                For Each sZeile In oFormDAV.rtbDAV.Lines
                    writer.WriteLine(sZeile)
                Next
                writer.Close()
            Catch myErr As Exception
                MessageBox.Show(myErr.Message, "Fehler beim Speichern der DAV-Datei", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub mnuDateiOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDateiOpen.Click
        open()
    End Sub

    ''' <summary>
    ''' The save prompts come first because all three views are emptied afterwards. Each prompt
    ''' appears only when its view holds content.
    ''' </summary>
    Private Sub open()
        If oFormFehler.lsbInhalt.Items.Count > 0 Then
            If MessageBox.Show("Fehlerprotokoll Inhalt Speichern?", "Fehlerprotokoll Inhalt", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Save_inhalt()
            End If
        End If

        If oFormFehler.lsbFormat.Items.Count > 0 Then
            If MessageBox.Show("Fehlerprotokoll Format Speichern?", "Fehlerprotokoll Format", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Save_format()
            End If
        End If
        If oFormDAV.rtbDAV.Text.Length > 0 Then
            If MessageBox.Show("DAV Speichern?", "Fehlerprotokoll Format", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Save_DAV()
            End If
        End If
        ' Clearing runs before the file dialog, so cancelling that dialog still leaves all three
        ' views empty.
        oFormFehler.lsbInhalt.Items.Clear()
        oFormFehler.lsbFormat.Items.Clear()
        oFormDAV.rtbDAV.Clear()
        sSuchwort = ""
        Dim reader As FileStream
        Dim r As StreamReader
        Dim inputwert As String
        ' Collects the duplicate keys of this one file only. The list is new for each call and
        ' cleared after reading, so a point repeated across two opened files is not reported.
        Dim NrListe As New ArrayList
        Dim iZeile As Integer
        If dlgOpen.ShowDialog = DialogResult.OK Then
            Try
                ' The status bar panel shows the name before the file is opened, so the name stays
                ' there even if opening fails.
                sbpDAVdatei.Text = dlgOpen.FileName
                ' FileMode.Open fails on a missing file; the error is shown in the catch below. The
                ' file is only read, so a read-only file or one held open by another program opens.
                reader = New FileStream(dlgOpen.FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                r = New StreamReader(reader, System.Text.Encoding.Default)
                ' Peek returns -1 only at the end of the stream, so every line is read, including
                ' empty ones, which Pruefen reports as a wrong point type.
                Do While r.Peek <> -1
                    inputwert = r.ReadLine
                    ' The counter starts at 0 and is raised before the check, so the first line is
                    ' reported as Zeile 00001.
                    iZeile = iZeile + 1
                    Pruefen(inputwert, NrListe, iZeile)
                Loop
                NrListe.Clear()
                r.Close()
                reader.Close()
            Catch myErr As Exception
                MessageBox.Show(myErr.Message, "Fehler beim öffnen der DAV-Datei", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks one fixed-width line in two steps. For recognised point types it first looks up the
    ''' line's key in sNrListe to report duplicates. It then splits the line into columns and runs
    ''' the checks for its type, counting hard format errors in iFehlerFormat and missing-status
    ''' warnings in iFehlerLage. The ArrayList is passed ByVal but is still the caller's object, so
    ''' keys added here persist across lines.
    ''' </summary>
    Private Sub Pruefen(ByVal sZeile As String, ByVal sNrListe As ArrayList, ByVal iZeile As Integer)
        Dim sZeilenart, sDeckelNummer, sPunktNummer1, sFachInfo As String
        Dim sXKoord, sYKoord, sLageGenauigk, sHoehe, sHoehenGenauigk As String
        Dim iFehlerFormat As Integer
        Dim iFehlerLage As Integer
        Dim dXKoord As Double
        Dim dYKoord As Double
        Dim dHoehe As Double
        Dim iKontrolle As Integer
        Dim sNrListeSuchwort As String 'gesuchter Eintrag
        ' The key joins the trimmed columns 1-2, 3-17, 18-32 and 33-34 with semicolons. For
        ' example, "D 4711" with empty number and info columns gives "D;4711;;". Coordinates are
        ' not part of the key, so two lines with the same numbers but different positions count as
        ' duplicates. Mid returns a shorter or empty string for short lines instead of failing.
        sNrListeSuchwort = Trim(Mid(sZeile, 1, 2)) + ";" + Trim(Mid(sZeile, 3, 15)) + ";" + Trim(Mid(sZeile, 18, 15)) + ";" + Trim(Mid(sZeile, 33, 2))

        Select Case Trim(Mid(sZeile, 1, 2))
            ' Only these types take part in the duplicate check; comment lines and lines with
            ' unknown types are never added to the list.
            Case "D", "G", "S", "M", "A", "Z", "B", "ZZ", "AP", "GA"
                If sNrListe.Count > 0 Then ' landet nur weiter unten im else, wenn die liste leer ist, bei leerem suchfeld aber auf jeden fall ausführen
                    ' Scans all earlier keys. A repeated key is not added again, so every later
                    ' repeat of it produces one message of its own.
                    For Each eintrag As String In sNrListe
                        If eintrag = sNrListeSuchwort Then
                            iKontrolle = iKontrolle + 1
                        End If
                    Next
                    ' A duplicate is reported in the content list, but the line still goes through
                    ' the format checks below and is shown in the editor.
                    If iKontrolle > 0 Then
                        oFormFehler.lsbInhalt.Items.Add(":-( !! Zeile " + Format(iZeile, "00000") + ": Punkt " + sNrListeSuchwort + " ist schon vorhanden")
                    Else
                        sNrListe.Add(sNrListeSuchwort)
                    End If
                    iKontrolle = 0
                Else 'leeres array kann wohl auch trotz stringarray nicht korrekt durchsucht werden
                    sNrListe.Add(sNrListeSuchwort)
                End If
        End Select
        ' Field layout by 1-based column: type 1-2, first number 3-17, second number 18-32, info
        ' 33-34, X 35-49, Y 50-64, position accuracy 65, height 66-75, height accuracy 76.
        sZeilenart = Trim(Mid(sZeile, 1, 2))
        sDeckelNummer = Trim(Mid(sZeile, 3, 15))
        sPunktNummer1 = Trim(Mid(sZeile, 18, 15))
        sFachInfo = Trim(Mid(sZeile, 33, 2))

        ' Points become commas and inner spaces are dropped before CDbl. CDbl parses with the
        ' current culture, so the fraction is read as such only where the comma is the decimal
        ' separator. For example, " 32410000.50" becomes "32410000,50".
        sXKoord = (Trim(Mid(sZeile, 35, 15)).Replace(".", ","))
        sXKoord = sXKoord.Replace(" ", "")
        sYKoord = (Trim(Mid(sZeile, 50, 15)).Replace(".", ","))
        sYKoord = sYKoord.Replace(" ", "")
        sLageGenauigk = Trim(Mid(sZeile, 65, 1))
        sHoehe = (Trim(Mid(sZeile, 66, 10)).Replace(".", ","))
        sHoehe = sHoehe.Replace(" ", "")
        sHoehenGenauigk = Trim(Mid(sZeile, 76, 1))
        ' These are reset so that a value which fails to parse stays 0 and then also fails its
        ' range check.
        dXKoord = 0
        dYKoord = 0
        dHoehe = 0
        Select Case sZeilenart
            ' Covers the types that need only a first number. They also need a numeric X, Y and
            ' height, each within its fixed range, and valid accuracy codes.
            Case "D", "G", "M", "ZZ", "AP", "GA" '1Deckel + vermessungselemente
                '--------------------------------------------------
                iFehlerFormat = 0
                iFehlerLage = 0
                ' A first number of "0" counts as missing, just like a blank one.
                If sDeckelNummer = "" Or sDeckelNummer = Nothing Or sDeckelNummer = "0" Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Deckelnummer fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                ' CDbl throws on an empty string, so an empty X column yields both "ist keine
                ' Zahl" here and "fehlt" below. A non-numeric one yields "ist keine Zahl" and,
                ' with dXKoord still 0, the range message as well.
                Try
                    dXKoord = CDbl(sXKoord)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate ist keine Zahl!")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                Try
                    dYKoord = CDbl(sYKoord)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate ist keine Zahl")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                Try
                    dHoehe = CDbl(sHoehe)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe ist keine Zahl")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                If sXKoord = "" Or sXKoord = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dXKoord < 32408000 Or dXKoord > 32429000 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate liegt ausserhalb der Ausdehnung der Stadt Ralvatia!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sYKoord = "" Or sYKoord = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dYKoord < 5716000 Or dYKoord > 5732000 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate ausserhalb der Ausdehnung der Stadt Ralvatia!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                ' For position accuracy, 0 and 5 pass, while 1 and 9 only raise a warning counted
                ' in iFehlerLage. Any other value, including a blank column, is a format error.
                If sLageGenauigk <> "0" And sLageGenauigk <> "5" Then
                    If sLageGenauigk = "1" Or sLageGenauigk = "9" Then
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Achtung! Kein Vermessungsstatus bei der Lage")
                        iFehlerLage = iFehlerLage + 1
                    Else
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Falsche Lagegenauikeitsangabe!(nur 0, 1 oder 9 erlaubt)")
                        iFehlerFormat = iFehlerFormat + 1
                    End If
                End If
                If sHoehe = "" Or sHoehe = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dHoehe < 20 Or dHoehe > 130 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe liegt ausserhalb des plausiblen Bereiches!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                ' For height accuracy, 0, 1, 3, 4 and 6 pass, and 9 is only a warning. Any other
                ' value, including blank, is a format error.
                If sHoehenGenauigk <> "0" And sHoehenGenauigk <> "1" And sHoehenGenauigk <> "3" And sHoehenGenauigk <> "4" And sHoehenGenauigk <> "6" Then
                    If sHoehenGenauigk = "9" Then
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Achtung! Kein Vermessungsstatus bei der Höhe")
                        iFehlerLage = iFehlerLage + 1
                    Else
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Falsche Höhengenauikeitsangabe!(nur 0, 1, 3, 4 oder 9 erlaubt)")
                        iFehlerFormat = iFehlerFormat + 1
                    End If
                End If
                ' The line is black with no findings, orange when only warnings were counted, and
                ' red as soon as any format error occurred. SelectionColor is set before
                ' AppendText so the appended line is drawn in that colour. For example, position
                ' accuracy 9 with everything else valid gives orange.
                If iFehlerFormat = 0 And iFehlerLage = 0 Then
                    oFormDAV.rtbDAV.SelectionColor = Color.Black
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                ElseIf iFehlerFormat = 0 And iFehlerLage <> 0 Then
                    oFormDAV.rtbDAV.SelectionColor = Color.Orange
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                Else
                    oFormDAV.rtbDAV.SelectionColor = Color.Red
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                End If
                '--------------------------------------------------------------------
            Case "A" '2deckel + vermessungselemente
                '--------------------------------------------------
                iFehlerFormat = 0
                ' Runs the same checks as the one-number types, plus a required second number in
                ' columns 18-32, where blank or "0" counts as missing.
                iFehlerLage = 0
                If sDeckelNummer = "" Or sDeckelNummer = Nothing Or sDeckelNummer = "0" Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die 1 Nummer fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sPunktNummer1 = "" Or sPunktNummer1 = Nothing Or sPunktNummer1 = "0" Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die 2. Nummer fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                Try
                    dXKoord = CDbl(sXKoord)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate ist keine Zahl!")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                Try
                    dYKoord = CDbl(sYKoord)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate ist keine Zahl")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                Try
                    dHoehe = CDbl(sHoehe)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe ist keine Zahl")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                If sXKoord = "" Or sXKoord = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dXKoord < 32408000 Or dXKoord > 32429000 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate liegt ausserhalb der Ausdehnung der Stadt Ralvatia!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sYKoord = "" Or sYKoord = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dYKoord < 5716000 Or dYKoord > 5732000 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate ausserhalb der Ausdehnung der Stadt Ralvatia!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sLageGenauigk <> "0" And sLageGenauigk <> "5" Then
                    If sLageGenauigk = "1" Or sLageGenauigk = "9" Then
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Achtung! Kein Vermessungsstatus bei der Lage")
                        iFehlerLage = iFehlerLage + 1
                    Else
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Falsche Lagegenauikeitsangabe!(nur 0, 1 oder 9 erlaubt)")
                        iFehlerFormat = iFehlerFormat + 1
                    End If
                End If
                If sHoehe = "" Or sHoehe = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dHoehe < 20 Or dHoehe > 130 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe liegt ausserhalb des plausiblen Bereiches!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sHoehenGenauigk <> "0" And sHoehenGenauigk <> "1" And sHoehenGenauigk <> "3" And sHoehenGenauigk <> "4" And sHoehenGenauigk <> "6" Then
                    If sHoehenGenauigk = "9" Then
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Achtung! Kein Vermessungsstatus bei der Höhe")
                        iFehlerLage = iFehlerLage + 1
                    Else
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Falsche Höhengenauikeitsangabe!(nur 0, 1, 3, 4 oder 9 erlaubt)")
                        iFehlerFormat = iFehlerFormat + 1
                    End If
                End If
                If iFehlerFormat = 0 And iFehlerLage = 0 Then
                    oFormDAV.rtbDAV.SelectionColor = Color.Black
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                ElseIf iFehlerFormat = 0 And iFehlerLage <> 0 Then
                    oFormDAV.rtbDAV.SelectionColor = Color.Orange
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                Else
                    oFormDAV.rtbDAV.SelectionColor = Color.Red
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                End If
                '--------------------------------------------------------------------
            Case "S", "Z" '2deckel(3ter) + vermessungselemente
                '--------------------------------------------------
                iFehlerFormat = 0
                ' Works as for type A, except that a missing second number is accepted when the
                ' info column holds something other than blank or "0". For example, a blank second
                ' number with info "3" passes.
                iFehlerLage = 0
                If sDeckelNummer = "" Or sDeckelNummer = Nothing Or sDeckelNummer = "0" Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die 1 Nummer fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sPunktNummer1 = "" Or sPunktNummer1 = Nothing Or sPunktNummer1 = "0" Then
                    If sFachInfo = "" Or sFachInfo = Nothing Or sFachInfo = "0" Then
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die 2. Nummer fehlt!")
                        iFehlerFormat = iFehlerFormat + 1
                    End If
                End If
                Try
                    dXKoord = CDbl(sXKoord)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate ist keine Zahl!")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                Try
                    dYKoord = CDbl(sYKoord)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate ist keine Zahl")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                Try
                    dHoehe = CDbl(sHoehe)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe ist keine Zahl")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                If sXKoord = "" Or sXKoord = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dXKoord < 32408000 Or dXKoord > 32429000 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate liegt ausserhalb der Ausdehnung der Stadt Ralvatia!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sYKoord = "" Or sYKoord = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dYKoord < 5716000 Or dYKoord > 5732000 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate ausserhalb der Ausdehnung der Stadt Ralvatia!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sLageGenauigk <> "0" And sLageGenauigk <> "5" Then
                    If sLageGenauigk = "1" Or sLageGenauigk = "9" Then
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Achtung! Kein Vermessungsstatus bei der Lage")
                        iFehlerLage = iFehlerLage + 1
                    Else
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Falsche Lagegenauikeitsangabe!(nur 0, 1 oder 9 erlaubt)")
                        iFehlerFormat = iFehlerFormat + 1
                    End If
                End If
                If sHoehe = "" Or sHoehe = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dHoehe < 20 Or dHoehe > 130 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Höhe liegt ausserhalb des plausiblen Bereiches!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sHoehenGenauigk <> "0" And sHoehenGenauigk <> "1" And sHoehenGenauigk <> "3" And sHoehenGenauigk <> "4" And sHoehenGenauigk <> "6" Then
                    If sHoehenGenauigk = "9" Then
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Achtung! Kein Vermessungsstatus bei der Höhe")
                        iFehlerLage = iFehlerLage + 1
                    Else
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Falsche Höhengenauikeitsangabe!(nur 0, 1, 3, 4 oder 9 erlaubt)")
                        iFehlerFormat = iFehlerFormat + 1
                    End If
                End If
                If iFehlerFormat = 0 And iFehlerLage = 0 Then
                    oFormDAV.rtbDAV.SelectionColor = Color.Black
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                ElseIf iFehlerFormat = 0 And iFehlerLage <> 0 Then
                    oFormDAV.rtbDAV.SelectionColor = Color.Orange
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                Else
                    oFormDAV.rtbDAV.SelectionColor = Color.Red
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                End If
                '--------------------------------------------------------------------
            Case "B" '3deckel + vermessungselemente
                '--------------------------------------------------
                iFehlerFormat = 0
                ' Requires the first number and the info column instead of a second number. Only
                ' X, Y and position accuracy are checked; the height columns are never parsed, so
                ' height and height accuracy never affect this line's colour.
                iFehlerLage = 0
                If sDeckelNummer = "" Or sDeckelNummer = Nothing Or sDeckelNummer = "0" Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die 1 Nummer fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                End If

                ' A value of "0" in the info column counts as missing here.
                If sFachInfo = "" Or sFachInfo = Nothing Or sFachInfo = "0" Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die 3. Nummer fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                End If

                Try
                    dXKoord = CDbl(sXKoord)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate ist keine Zahl!")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                Try
                    dYKoord = CDbl(sYKoord)
                Catch myErr As Exception
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate ist keine Zahl")
                    iFehlerFormat = iFehlerFormat + 1
                End Try
                ' An empty X still gets both the parse message above and this one, as in the other
                ' types.
                If sXKoord = "" Or sXKoord = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dXKoord < 32408000 Or dXKoord > 32429000 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die X-Ordinate liegt ausserhalb der Ausdehnung der Stadt Ralvatia!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sYKoord = "" Or sYKoord = Nothing Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate fehlt!")
                    iFehlerFormat = iFehlerFormat + 1
                ElseIf dYKoord < 5716000 Or dYKoord > 5732000 Then
                    oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Die Y-Ordinate ausserhalb der Ausdehnung der Stadt Ralvatia!")
                    iFehlerFormat = iFehlerFormat + 1
                End If
                If sLageGenauigk <> "0" And sLageGenauigk <> "5" Then
                    If sLageGenauigk = "1" Or sLageGenauigk = "9" Then
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Achtung! Kein Vermessungsstatus bei der Lage")
                        iFehlerLage = iFehlerLage + 1
                    Else
                        oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Falsche Lagegenauikeitsangabe!(nur 0, 1 oder 9 erlaubt)")
                        iFehlerFormat = iFehlerFormat + 1
                    End If
                End If
                If iFehlerFormat = 0 And iFehlerLage = 0 Then
                    oFormDAV.rtbDAV.SelectionColor = Color.Black
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                ElseIf iFehlerFormat = 0 And iFehlerLage <> 0 Then
                    oFormDAV.rtbDAV.SelectionColor = Color.Orange
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                Else
                    oFormDAV.rtbDAV.SelectionColor = Color.Red
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                End If
                '--------------------------------------------------------------------
            Case Else
                ' Any other type lands here, including an empty line. Only a "#" in column 1
                ' itself marks a comment line, so " #" with a leading space, a blank line, or "XY"
                ' is reported as a wrong point type and shown red.
                If Trim(Mid(sZeile, 1, 1)) = "#" Then 'bisher ausschließlich kommentarzeilen erlaubt
                    oFormDAV.rtbDAV.SelectionColor = Color.Black
                    oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
                    ' Leaving here skips the error message and red colouring below.
                    Exit Sub
                End If
                oFormFehler.lsbFormat.Items.Add(":-( Zeile " + Format(iZeile, "00000") + ": Falsche Punktartdeklaration!(nur D, G, M, A, Z, S, B, ZZ, AP, GA oder # erlaubt)")
                oFormDAV.rtbDAV.SelectionColor = Color.Red
                oFormDAV.rtbDAV.AppendText(sZeile + vbLf)
        End Select
    End Sub

    ''' <summary>
    ''' Dispatch goes by the button caption, so changing a toolbar button's Text makes its click do
    ''' nothing.
    ''' </summary>
    Private Sub tbMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbMain.ButtonClick
        Select Case e.Button.Text
            Case "DAV öffnen"
                open()
            Case "Formatfehlerliste Speichern"
                Save_format()
            Case "Inhaltfehlerliste Speichern"
                Save_inhalt()
            Case "DAV Speichern"
                Save_DAV()
            Case "Textfarbe ändern"
                ' The colour dialog starts from the colour at the current selection. The chosen
                ' colour applies only to the current selection or caret position in the editor,
                ' not to whole lines.
                dlgColorMain.Color = oFormDAV.rtbDAV.SelectionColor
                If dlgColorMain.ShowDialog() = DialogResult.OK Then
                    oFormDAV.rtbDAV.SelectionColor = dlgColorMain.Color
                End If
            Case "Text suchen"
                suchen()
            Case "Beenden"
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Same action as the toolbar's colour button.
    ''' </summary>
    Private Sub mnuBearbeitenFarbe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBearbeitenFarbe.Click
        dlgColorMain.Color = oFormDAV.rtbDAV.SelectionColor
        If dlgColorMain.ShowDialog() = DialogResult.OK Then
            oFormDAV.rtbDAV.SelectionColor = dlgColorMain.Color
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        suchen()
    End Sub

    ''' <summary>
    ''' With the checkbox ticked, the search runs over the whole text from its start without
    ''' MatchCase, so it ignores case. Otherwise it starts right after the current selection and
    ''' matches case. For example, a selection at 10 with length 4 starts the search at 14, so
    ''' repeating it steps to the next hit. Find returns -1 when nothing is found, and the selection
    ''' then stays as it was.
    ''' </summary>
    Private Sub suchen()
        Dim Suchstart As Integer 'legt fest, ab welcher stelle gesucht wird
        Dim Fundstelle As Integer
        Dim OsuchForm As New dlgsuchen
        OsuchForm.txtSearch.Text = sSuchwort
        If OsuchForm.ShowDialog() = DialogResult.OK Then
            ' The term is stored only after OK, so a cancelled dialog leaves sSuchwort unchanged.
            sSuchwort = OsuchForm.txtSearch.Text
            If OsuchForm.chkSearch.Checked = True Then
                Fundstelle = oFormDAV.rtbDAV.Find(sSuchwort)
            Else
                Suchstart = oFormDAV.rtbDAV.SelectionStart + oFormDAV.rtbDAV.SelectedText.Length
                Fundstelle = oFormDAV.rtbDAV.Find(sSuchwort, Suchstart, RichTextBoxFinds.MatchCase)
            End If
            ' Mono's Find returns the hit without selecting it.
            If Fundstelle >= 0 Then oFormDAV.rtbDAV.Select(Fundstelle, sSuchwort.Length)
        End If

    End Sub

End Class
