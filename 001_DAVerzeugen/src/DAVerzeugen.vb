' Loads two XML-backed data sets into two grids when the form opens, then lets the user edit them,
' paste rows from the clipboard, save each set back to its own file, and export a text file. Ds
' feeds dgvDAV and DsKopfdaten feeds dgvKopfdaten. Loading, pasting, saving and exporting all work
' on these same two objects, so edits in the grids reach every later step. The export first saves
' both sets. It then writes the header lines, a separator line, and one fixed-width record for
' each data row.
Imports System.IO
Public Class DAVerzeugen
    Dim Ds As New DataSet
    ''' <summary>
    ''' Both file paths sit in the application's startup folder. Each path is used for reading on
    ''' load and for writing on save.
    ''' </summary>
    Dim sDAVxml As String = Application.StartupPath & "\DAV.xml"
    Dim DsKopfdaten As New DataSet
    Dim sKopfdatenXML As String = Application.StartupPath & "\Kopfdaten.xml"

#Region "Menüpunkte-Form"

    ''' <summary>
    ''' Answering Yes ends the process at once with End. Answering No leaves everything as it is.
    ''' </summary>
    Private Sub BeendenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Try
            Select Case MsgBox("Möchten Sie das Programm beenden?", MsgBoxStyle.YesNo, "Programm beenden")
                Case MsgBoxResult.Yes
                    End
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only a No answer sets Cancel, which keeps the form open. Any other answer lets the close go
    ''' ahead.
    ''' </summary>
    Private Sub DAVerzeugen_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Select Case MsgBox("Möchten Sie das Programm beenden?", MsgBoxStyle.YesNo, "Programm beenden")
                Case MsgBoxResult.No
                    e.Cancel = True
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Both data sets are saved to XML before the save dialog opens, so they are stored even if the
    ''' user cancels the dialog.
    ''' </summary>
    Private Sub DAVerstellen()
        KopfdatenSchreiben()
        DatenSchreiben()

        Dim swr As StreamWriter = Nothing
        Try
            PgbStatus.Value = 0
            If SaveFileDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Both loops stop at Count - 2, which skips the last grid row. When the grid
                ' allows adding rows, that last row is the empty new-row placeholder.
                Dim AnzahlZeilenDav As Integer = dgvDAV.Rows.Count
                Dim AnzahlZeilenKopfdaten As Integer = dgvKopfdaten.Rows.Count
                Dim StatusProzent As Integer
                ' Passing False overwrites any existing file instead of appending.
                ' Encoding.Default writes in the system's default code page.
                swr = New StreamWriter(SaveFileDlg.FileName, False, System.Text.Encoding.Default)
                Dim sZeile As String
                Dim s_A1, s_A2, s_B1, s_B2, s_C1, s_C2, s_D, s_E, s_F, s_G As String
                Dim KopfSpalte2 As String
                Dim KopfZeile As String

                For i = 0 To AnzahlZeilenKopfdaten - 2
                    ' A cell left empty, or an element missing in the XML, holds DBNull, which
                    ' Convert.ToString turns into "".
                    KopfSpalte2 = Convert.ToString(dgvKopfdaten.Rows(i).Cells(1).Value)
                    KopfZeile = "#" & KopfSpalte2
                    swr.WriteLine(KopfZeile)
                    If AnzahlZeilenKopfdaten > 2 Then
                        ' The / operator divides as floating point and the result is rounded into
                        ' the Integer. For example, with 5 rows, i runs from 0 to 3 over a divisor
                        ' of 3: i = 1 gives 33 and i = 3 gives 100. With 2 or fewer rows the
                        ' divisor would be zero, so the bar is set straight to 100.
                        StatusProzent = (i / (AnzahlZeilenKopfdaten - 2)) * 100
                    Else
                        StatusProzent = 100
                    End If
                    PgbStatus.Value = StatusProzent
                    Me.Update()
                Next
                ' This separator line ends the header block before the data records begin.
                swr.WriteLine("#--------------------------------------------------------------------------------------")

                For i = 0 To AnzahlZeilenDav - 2
                    PgbStatus.Value = 0
                    If AnzahlZeilenDav > 2 Then
                        StatusProzent = (i / (AnzahlZeilenDav - 2)) * 100
                    Else
                        StatusProzent = 100
                    End If
                    PgbStatus.Value = StatusProzent
                    Me.Update()

                    ' Trimming removes leading and trailing spaces before each field is fitted to
                    ' its width. As a result, spaces typed in a cell never count toward the column
                    ' width.
                    s_A1 = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(0).Value))
                    s_A2 = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(1).Value))
                    s_B1 = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(2).Value))
                    s_B2 = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(3).Value))
                    s_C1 = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(4).Value))
                    s_C2 = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(5).Value))
                    s_D = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(6).Value))
                    s_E = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(7).Value))
                    s_F = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(8).Value))
                    s_G = Trim(Convert.ToString(dgvDAV.Rows(i).Cells(9).Value))

                    ' Each field is cut to its width with Mid or padded up to it. A1, A2 and B1
                    ' are padded on the right, so they are left-aligned. The remaining fields are
                    ' padded on the left, so they are right-aligned. For example, "ABC" in A1
                    ' becomes "AB", and "7" in B2 becomes " 7". The fitted widths 2, 15, 15, 2,
                    ' 15, 15, 1, 10 and 1 add up to 76 characters.
                    If s_A1.Length > 2 Then
                        s_A1 = Mid(s_A1, 1, 2)
                    Else
                        s_A1 = s_A1.PadRight(2)
                    End If

                    If s_A2.Length > 15 Then
                        s_A2 = Mid(s_A2, 1, 15)
                    Else
                        s_A2 = s_A2.PadRight(15)
                    End If

                    If s_B1.Length > 15 Then
                        s_B1 = Mid(s_B1, 1, 15)
                    Else
                        s_B1 = s_B1.PadRight(15)
                    End If

                    If s_B2.Length > 2 Then
                        s_B2 = Mid(s_B2, 1, 2)
                    Else
                        s_B2 = s_B2.PadLeft(2)
                    End If

                    If s_C1.Length > 15 Then
                        s_C1 = Mid(s_C1, 1, 15)
                    Else
                        s_C1 = s_C1.PadLeft(15)
                    End If

                    If s_C2.Length > 15 Then
                        s_C2 = Mid(s_C2, 1, 15)
                    Else
                        s_C2 = s_C2.PadLeft(15)
                    End If

                    ' PadLeft(1) turns an empty value into one space, so a blank single-character
                    ' field still fills its column.
                    If s_D.Length > 1 Then
                        s_D = Mid(s_D, 1, 1)
                    Else
                        s_D = s_D.PadLeft(1)
                    End If

                    If s_E.Length > 10 Then
                        s_E = Mid(s_E, 1, 10)
                    Else
                        s_E = s_E.PadLeft(10)
                    End If

                    If s_F.Length > 1 Then
                        s_F = Mid(s_F, 1, 1)
                    Else
                        s_F = s_F.PadLeft(1)
                    End If

                    ' s_G is added without any fitting, so each record is 76 fixed characters
                    ' followed by a tail of varying length.
                    sZeile = s_A1 & s_A2 & s_B1 & s_B2 & s_C1 & s_C2 & s_D & s_E & s_F & s_G
                    swr.WriteLine(sZeile)
                Next
                ' Closing the writer flushes the file. The success message appears only when every
                ' row was written, and a cancelled dialog writes nothing and shows no message.
                swr.Close()
                MsgBox("DAV erstellt")
            End If
        Catch ex As Exception
            ' The writer is closed, so the part written so far is not left locked.
            If swr IsNot Nothing Then swr.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub DAVErstellenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DAVErstellenToolStripMenuItem.Click
        DAVerstellen()
    End Sub

    Private Sub InfoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        Info.Show()
    End Sub

#End Region

#Region "Menüpunkte-Buttons"

    Private Sub DAVerzeugen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        DatenLaden()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        DAVerstellen()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Clear removes every row but keeps the table and its columns. The file stays unchanged
        ' until the data is saved.
        Ds.Clear()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        DatenSchreiben()
        MsgBox("Daten gespeichert")
    End Sub

    Private Sub DatenLaden()
        ' ReadXml also restores the column definitions from the schema stored in the file. Only
        ' the first table is bound to the grid.
        Ds.ReadXml(sDAVxml)
        dgvDAV.DataSource = Ds.Tables(0)

        DsKopfdaten.ReadXml(sKopfdatenXML)
        ' Mono's DataGridView throws when a DataSource is bound while the columns size to AllCells.
        dgvKopfdaten.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        dgvKopfdaten.DataSource = DsKopfdaten.Tables(0)
        ' AllCells is switched back on only after binding, so the columns are sized to the loaded
        ' content.
        dgvKopfdaten.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub

    ' The schema is written with the rows, so an empty table or an empty column still loads.
    Private Sub DatenSchreiben()
        Ds.WriteXml(sDAVxml, XmlWriteMode.WriteSchema)
    End Sub
    Private Sub KopfdatenSchreiben()
        DsKopfdaten.WriteXml(sKopfdatenXML, XmlWriteMode.WriteSchema)
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        DatenanfuegenZwischenablage()
    End Sub

    Private Sub DatenanfuegenZwischenablage()
        Try
            Dim NewLine As Char() = New Char() {ControlChars.Cr, ControlChars.Lf}
            Dim TabLine As Char() = New Char() {ControlChars.Tab}
            ' The text is split on both CR and LF. RemoveEmptyEntries drops the empty piece that
            ' would appear between each CR and LF, and it also drops blank lines. For example,
            ' "a\tb\r\n\r\nc\td" gives two lines.
            Dim arZeile() As String = CStr(Clipboard.GetDataObject.GetData(DataFormats.Text)).Split(NewLine, StringSplitOptions.RemoveEmptyEntries)
            Dim arTab() As String
            Dim newRow As DataRow

            For i = 0 To arZeile.Length - 1
                ' Each line is split on tabs, and the first ten fields fill the ten columns in
                ' order. Any extra fields are ignored. A line with fewer than ten fields raises an
                ' exception, which is caught, and rows added before that line stay in the table.
                arTab = arZeile(i).Split(TabLine)
                newRow = Ds.Tables(0).NewRow
                newRow(0) = arTab(0)
                newRow(1) = arTab(1)
                newRow(2) = arTab(2)
                newRow(3) = arTab(3)
                newRow(4) = arTab(4)
                newRow(5) = arTab(5)
                newRow(6) = arTab(6)
                newRow(7) = arTab(7)
                newRow(8) = arTab(8)
                newRow(9) = arTab(9)

                ' The grid is bound to this table, so a new row shows up in dgvDAV at once. It is
                ' only written to disk by a later save or export.
                Ds.Tables(0).Rows.Add(newRow)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        KopfdatenSchreiben()
        MsgBox("Kopfdaten gespeichert")
    End Sub

#End Region

 End Class
