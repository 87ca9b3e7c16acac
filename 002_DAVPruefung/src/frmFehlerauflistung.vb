Public Class frmFehlerauflistung
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    ''' <summary>
    ''' Needs a 1-based line number in the five characters from position 11; non-numeric text makes
    ''' CInt throw. A line that the text no longer has is not selected.
    ''' </summary>
    Private Sub lsbFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbFormat.SelectedIndexChanged
        Dim Zeilennr As Integer
        Dim Zeichenanzahl As Integer
        Dim Zeilenlaenge As Integer
        Dim x As Integer
        'In der Meldung befindet sich ab 11. Stelle die Zeilennummer (5).
        '":-( Zeile XXXXX: ..."
        Zeilennr = CInt(Mid(lsbFormat.GetItemText(lsbFormat.SelectedItem), 11, 5))
        'Nach dem Bearbeiten kann die Zeile fehlen; dann wird sie nicht markiert.
        If Zeilennr > frmMain.oFormDAV.rtbDAV.Lines.Length Then Exit Sub

        'Zeichen vom Anfang bis zur Zeile berechnen (auch CR + LF jeder Zeile)
        For x = 0 To Zeilennr - 2
            Zeichenanzahl += frmMain.oFormDAV.rtbDAV.Lines(x).Length + 1 '+1 für CR/LF
        Next

        'Zeichenanzahl der Zeile
        Zeilenlaenge = frmMain.oFormDAV.rtbDAV.Lines(Zeilennr - 1).Length

        frmMain.oFormDAV.rtbDAV.Select(Zeichenanzahl, Zeilenlaenge) 'Die Zeile markieren
    End Sub

    ''' <summary>
    ''' Same as the format handler, but the line number is read from position 14.
    ''' </summary>
    Private Sub lsbInhalt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbInhalt.SelectedIndexChanged
        Dim Zeilennr As Integer
        Dim Zeichenanzahl As Integer
        Dim Zeilenlaenge As Integer
        Dim x As Integer
        'In der Meldung befindet sich ab 14. Stelle die Zeilennummer (5).
        '":-( !! Zeile XXXXX: ..."
        Zeilennr = CInt(Mid(lsbInhalt.GetItemText(lsbInhalt.SelectedItem), 14, 5))
        'Nach dem Bearbeiten kann die Zeile fehlen; dann wird sie nicht markiert.
        If Zeilennr > frmMain.oFormDAV.rtbDAV.Lines.Length Then Exit Sub

        'Zeichen vom Anfang bis zur Zeile berechnen (auch CR + LF jeder Zeile)
        For x = 0 To Zeilennr - 2
            Zeichenanzahl += frmMain.oFormDAV.rtbDAV.Lines(x).Length + 1 '+1 für CR/LF
        Next

        'Zeichenanzahl der Zeile
        Zeilenlaenge = frmMain.oFormDAV.rtbDAV.Lines(Zeilennr - 1).Length

        frmMain.oFormDAV.rtbDAV.Select(Zeichenanzahl, Zeilenlaenge) 'Die Zeile markieren

    End Sub

End Class
