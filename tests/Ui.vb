''' <summary>
''' Runs the program's own main window on one UI thread, as the program does: its default instance,
''' shown once (Load), with a message loop. Tests hand their steps to that thread.
''' </summary>
Public Module Ui

    Private ReadOnly started As New ManualResetEventSlim()
    Private uiThread As Thread
    Private main As SymTaZ.frmMain

    ''' <summary>
    ''' The default instance (My.Forms.frmMain) of the UI thread, started on first use.
    ''' </summary>
    Public ReadOnly Property Form As SymTaZ.frmMain
        Get
            SyncLock started
                If uiThread Is Nothing Then
                    uiThread = New Thread(Sub()
                                              main = SymTaZ.My.MyProject.Forms.frmMain
                                              main.Show()
                                              started.Set()
                                              Application.Run(main)
                                          End Sub)
                    uiThread.SetApartmentState(ApartmentState.STA)
                    uiThread.IsBackground = True
                    uiThread.Start()
                    started.Wait()
                End If
            End SyncLock
            Return main
        End Get
    End Property

    Public Sub [Stop]()
        If uiThread Is Nothing Then Return
        main.Invoke(New Action(Sub()
                                   main.Close()
                                   main.Dispose()
                               End Sub))
        uiThread.Join(5000)
    End Sub

    Public Sub Run(action As Action)
        Run(Function()
                action()
                Return True
            End Function)
    End Sub

    Public Function Run(Of T)(func As Func(Of T)) As T
        Return CType(Form.Invoke(func), T)
    End Function

    ''' <summary>
    ''' Raises an event of a control as the user's input does, through its protected On… method.
    ''' </summary>
    Public Sub Raise(target As Object, declaringType As Type, method As String, e As EventArgs)
        declaringType.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' The control that a click at a control's place reaches: itself, unless another one covers it.
    ''' </summary>
    Public Function ClickedAt(control As Control) As Control
        Return control.Parent.GetChildAtPoint(control.Location + New System.Drawing.Size(2, 2), GetChildAtPointSkip.Invisible)
    End Function

    Public Sub KeyUp(control As Control, key As Keys)
        Raise(control, GetType(Control), "OnKeyUp", New KeyEventArgs(key))
    End Sub

    ''' <summary>
    ''' Picks an entry of a list by its id, as a user picks it.
    ''' </summary>
    Public Sub Choose(combo As ComboBox, id As String)
        combo.SelectedItem = combo.Items.Cast(Of SymTaZ.ComboItem).First(Function(i) i.id = id)
    End Sub

    Public Function MenuItem(ParamArray path As String()) As ToolStripMenuItem
        Dim item = CType(Form.MainMenuStrip.Items(path(0)), ToolStripMenuItem)
        For Each name In path.Skip(1)
            item = CType(item.DropDownItems(name), ToolStripMenuItem)
        Next
        Return item
    End Function

    ''' <summary>
    ''' Opens the calendar of a date button and picks a day in it.
    ''' </summary>
    Public Sub PickDate(button As Button, day As Date)
        button.PerformClick()
        Dim calendar = button.Parent.Controls.OfType(Of MonthCalendar).Single()
        calendar.SetDate(day)
        Raise(calendar, GetType(MonthCalendar), "OnDateSelected", New DateRangeEventArgs(day, day))
    End Sub

    ''' <summary>
    ''' Runs a step that may open modal dialogs on the UI thread, closes each dialog as it opens and
    ''' returns their texts.
    ''' </summary>
    Public Function AnswerDialogs(action As Action) As List(Of String)
        Return Run(Function()
                       Dim texts As New List(Of String)
                       Dim closer As New System.Windows.Forms.Timer With {.Interval = 100}
                       AddHandler closer.Tick, Sub()
                                                   For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                       If open IsNot main AndAlso open.Modal Then
                                                           texts.Add(open.Text & ": " & String.Join(" ", From c As Control In open.Controls Select c.Text))
                                                           open.Close()
                                                       End If
                                                   Next
                                               End Sub
                       closer.Start()
                       Try
                           action()
                       Finally
                           closer.Dispose()
                       End Try
                       Return texts
                   End Function)
    End Function

    ''' <summary>
    ''' Runs a step that opens a file dialog and answers it as a user does: the file type, the file
    ''' name, then Save or Open.
    ''' </summary>
    Public Sub AnswerFileDialog(fileName As String, typeIndex As Integer, action As Action)
        Run(Sub()
                Dim answer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler answer.Tick, Sub()
                                            Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(open) open IsNot main AndAlso open.Modal)
                                            If dialog Is Nothing Then Return
                                            answer.Stop()
                                            Dim combos = dialog.Controls.OfType(Of ComboBox).Where(Function(c) c.GetType() Is GetType(ComboBox)).ToList()
                                            combos(0).SelectedIndex = typeIndex
                                            combos(1).Text = fileName
                                            dialog.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                                        End Sub
                answer.Start()
                Try
                    action()
                Finally
                    answer.Dispose()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' The SVG that the last redraw wrote.
    ''' </summary>
    Public Function WrittenSvg() As String
        Return File.ReadAllText(Run(Function() Form.TempSVGPath))
    End Function

End Module

''' <summary>
''' Ends the UI thread's message loop after the last test, so the test domain unloads cleanly.
''' </summary>
Public Class UiFixture
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Stop()
    End Sub
End Class

<CollectionDefinition("ui")>
Public Class UiCollection
    Implements ICollectionFixture(Of UiFixture)
End Class
