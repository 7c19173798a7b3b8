Imports System.Collections.Concurrent
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies on one long-lived thread, because the game's default form instances belong to
''' the thread that made them, and the board's Load may run only once per process.
''' </summary>
Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()
    Private Opened As Boolean

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each a In Work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Sub Run(body As Action)
        Dim failure As Exception = Nothing
        Using done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' The board as the game's start makes it: its default instance, shown once, on a first run
    ''' in English.
    ''' </summary>
    Function Board() As Global.Quatevik.Quatevik
        If Not Opened Then
            Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
            Global.My.MySettings.Default.Reset()
            Global.My.MyProject.Forms.Quatevik.Show()
            Application.DoEvents()
            Opened = True
        End If
        Return Global.My.MyProject.Forms.Quatevik
    End Function

    ''' <summary>
    ''' Runs action on the next form of type T that opens while the UI thread waits in a dialog.
    ''' </summary>
    Sub WhenOpen(Of T As Form)(action As Action(Of T))
        Dim tick As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tick.Tick, Sub()
                                  Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                  If f IsNot Nothing Then
                                      tick.Dispose()
                                      action(f)
                                  End If
                              End Sub
        tick.Start()
    End Sub

    ''' <summary>
    ''' Clicks the button with this text on the next message box.
    ''' </summary>
    Sub Answer(buttonText As String)
        Dim tick As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tick.Tick, Sub()
                                  For Each f In Application.OpenForms.OfType(Of Form)().ToList()
                                      Dim b = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = buttonText)
                                      If b IsNot Nothing Then
                                          tick.Dispose()
                                          b.PerformClick()
                                          Return
                                      End If
                                  Next
                              End Sub
        tick.Start()
    End Sub
End Module
