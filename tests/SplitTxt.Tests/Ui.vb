Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' WinForms work on one STA thread, as the program runs it, answers the modal boxes
''' that a handler opens, and raises the events that a user's mouse and keys would.
''' </summary>
Module Ui
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each job In work.GetConsumingEnumerable()
                                    job()
                                Next
                            End Sub)
        Environment.SetEnvironmentVariable("SPLITTXT_URL_LOG", IO.Path.Combine(NewFolder(), "urls.log"))
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs action on the UI thread and rethrows what it threw; fails when it hangs.</summary>
    Sub Run(action As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(1)) Then Throw New TimeoutException("The UI thread is still busy after a minute.")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Runs action while a timer hands each modal box it opens, newest first, to answer, or closes
    ''' it when answer is Nothing. Returns the texts of the boxes seen: a message box's message, else
    ''' the window's title.
    ''' </summary>
    Function Answering(action As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim busy As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Using t As New System.Windows.Forms.Timer() With {.Interval = 50}
            ' The answer is posted, not run in the tick, so the timer can answer the boxes it opens.
            AddHandler t.Tick, Sub()
                                   Dim box As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                   If Not box.Modal OrElse Not busy.Add(box) Then Return
                                   Dim message As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   texts.Add(If(message Is Nothing, box.Text, CStr(message.GetValue(box))))
                                   box.BeginInvoke(New Action(Sub()
                                                                  Try
                                                                      If answer Is Nothing Then box.Close() Else answer(box)
                                                                  Catch ex As Exception
                                                                      failure = ex
                                                                      box.Close()
                                                                  Finally
                                                                      busy.Remove(box)
                                                                  End Try
                                                              End Sub))
                               End Sub
            t.Start()
            action()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return texts
    End Function

    ''' <summary>Picks path in a file dialog: types it as the file name and presses its accept button.</summary>
    Sub Choose(dialog As Form, path As String)
        For Each c As Control In dialog.Controls
            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = path
        Next
        CType(dialog.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs test on the UI thread against Form1's default instance, started as the program starts
    ''' it with the trial dialog closed, then closes it.
    ''' </summary>
    Sub WithMain(test As Action(Of SplitTxt.Form1))
        Run(Sub()
                Dim main As SplitTxt.Form1 = SplitTxt.My.MyProject.Forms.Form1
                Answering(Sub() main.Show())
                Try
                    test(main)
                Finally
                    main.Close()
                End Try
            End Sub)
    End Sub

    Function Find(Of T As Control)(owner As Form, name As String) As T
        Return CType(owner.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Raises one of a control's own events, as the mouse or keyboard would.</summary>
    Sub Raise(target As Control, eventMethod As String, args As EventArgs)
        target.GetType().GetMethod(eventMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    Sub ClickLink(link As LinkLabel)
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
    End Sub

    ''' <summary>Drags files over list and drops them there when the list takes them as a copy.</summary>
    Function Drop(list As ListBox, ParamArray files As String()) As List(Of String)
        Dim drag As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(list, "OnDragEnter", drag)
        Assert.Equal(DragDropEffects.Copy, drag.Effect)
        Return Answering(Sub() Raise(list, "OnDragDrop", drag))
    End Function

    ''' <summary>A new empty folder for one test's files.</summary>
    Function NewFolder() As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "splittxt-tests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Return dir
    End Function

    Sub ForgetUrls()
        IO.File.Delete(Environment.GetEnvironmentVariable("SPLITTXT_URL_LOG"))
    End Sub

    ''' <summary>The web pages opened so far through the xdg-open stand-in, once the newest is expected in.</summary>
    Function OpenedUrls(expected As String) As String()
        Dim log As String = Environment.GetEnvironmentVariable("SPLITTXT_URL_LOG")
        For i As Integer = 1 To 100
            If IO.File.Exists(log) AndAlso IO.File.ReadAllLines(log).Contains(expected) Then Exit For
            Thread.Sleep(50)
        Next
        Return If(IO.File.Exists(log), IO.File.ReadAllLines(log), New String() {})
    End Function
End Module
