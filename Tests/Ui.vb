Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs each test body on one UI thread with a message loop, and answers the modal dialogs
''' (managed forms under Mono) that the programs show, in the order the test queued the answers.
''' </summary>
Friend NotInheritable Class Ui
    Private Shared ReadOnly Answers As New Queue(Of Action(Of Form))
    Private Shared ReadOnly Answered As New List(Of Form)
    ''' <summary>Title and message of each dialog shown during the current test body.</summary>
    Friend Shared ReadOnly Seen As New List(Of String)
    Private Shared Unexpected As String
    Private Shared Pending As Form, PendingSince As Date
    Private Shared ReadOnly TempFolder As String = Path.Combine(Path.GetTempPath(), "DAVTests")
    Private Shared ReadOnly Marshal As Control = StartThread()

    ''' <summary>A new file name with the extension in a folder of the tests' own, emptied at each run.</summary>
    Friend Shared Function TempFile(ext As String) As String
        Return Path.Combine(TempFolder, Guid.NewGuid().ToString("N") & ext)
    End Function

    Private Shared Function StartThread() As Control
        If Directory.Exists(TempFolder) Then Directory.Delete(TempFolder, True)
        Directory.CreateDirectory(TempFolder)
        Dim ready As New ManualResetEvent(False)
        Dim c As Control = Nothing
        Dim t As New Thread(Sub()
                                c = New Control()
                                Dim h = c.Handle
                                Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler tmr.Tick, AddressOf Tick
                                tmr.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
        Return c
    End Function

    Private Shared Sub Tick(sender As Object, e As EventArgs)
        Dim dlg = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not Answered.Contains(f))
        If dlg Is Nothing Then Return
        ' Mono's file dialog lists its folder on a worker thread that fails when the dialog closes first.
        If dlg IsNot Pending Then
            Pending = dlg
            PendingSince = Now
        End If
        If Now - PendingSince < TimeSpan.FromMilliseconds(300) Then Return
        Pending = Nothing
        Answered.Add(dlg)
        AddHandler dlg.VisibleChanged, Sub() If Not dlg.Visible Then Answered.Remove(dlg)
        Dim text = dlg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Seen.Add(dlg.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(dlg))))
        If Answers.Count = 0 Then
            Unexpected = Seen.Last()
            dlg.DialogResult = DialogResult.Cancel
        Else
            Try
                Answers.Dequeue()(dlg)
            Catch ex As Exception
                Unexpected = Seen.Last() & " " & ex.Message
                dlg.DialogResult = DialogResult.Cancel
            End Try
        End If
    End Sub

    ''' <summary>Runs the body on the UI thread; fails when a queued dialog did not come or one came unasked.</summary>
    Friend Shared Sub Run(body As Action)
        Dim err As ExceptionDispatchInfo = Nothing
        Marshal.Invoke(Sub()
                           Seen.Clear()
                           Try
                               body()
                               Application.DoEvents()
                               If Unexpected IsNot Nothing Then Throw New Exception("Unanswered dialog: " & Unexpected)
                               If Answers.Count > 0 Then Throw New Exception(Answers.Count & " queued answers were not used")
                           Catch ex As Exception
                               err = ExceptionDispatchInfo.Capture(If(Unexpected Is Nothing, ex, New Exception("Unanswered dialog: " & Unexpected, ex)))
                           Finally
                               Unexpected = Nothing
                               Answers.Clear()
                           End Try
                       End Sub)
        If err IsNot Nothing Then err.Throw()
    End Sub

    Friend Shared Sub Answer(ParamArray steps() As Action(Of Form))
        For Each s In steps
            Answers.Enqueue(s)
        Next
    End Sub

    Friend Shared Function Click(text As String) As Action(Of Form)
        Return Sub(f) All(Of Button)(f).First(Function(b) b.Text = text).PerformClick()
    End Function

    ''' <summary>Types a path into a file dialog and confirms it.</summary>
    Friend Shared Function FileName(path As String) As Action(Of Form)
        Return Sub(f)
                   All(Of ComboBox)(f).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = path
                   All(Of Button)(f).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>Clicks the swatch of the given colour in Mono's colour dialog and confirms it.</summary>
    Friend Shared Function PickColor(color As Color) As Action(Of Form)
        Return Sub(f)
                   Dim swatch = All(Of Control)(f).First(Function(c) c.GetType().Name = "SmallColorControl" AndAlso
                       CType(c.GetType().GetField("internalcolor", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c), Color).ToArgb() = color.ToArgb())
                   GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(swatch, {EventArgs.Empty})
                   GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(swatch, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
                   Click("OK")(f)
               End Sub
    End Function

    Friend Shared Function All(Of T As Control)(parent As Control) As IEnumerable(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(CType(c, T))
            found.AddRange(All(Of T)(c))
        Next
        Return found
    End Function
End Class
