Imports System.Reflection
Imports System.Threading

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
    ''' Raises a control's KeyUp as a key typed into it does.
    ''' </summary>
    Public Sub KeyUp(control As Control, key As Keys)
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {New KeyEventArgs(key)})
    End Sub

    ''' <summary>
    ''' The SVG that the last redraw wrote.
    ''' </summary>
    Public Function WrittenSvg() As String
        Return File.ReadAllText(Run(Function() Form.TempSVGPath))
    End Function

End Module
