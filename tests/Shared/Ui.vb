Imports System.Collections.Concurrent
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test bodies that use windows on one long-lived thread, and answers the windows and message
''' boxes the library opens while the thread waits in a dialog.
''' </summary>
Module Ui
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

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
    ''' Runs action on the next form of type T that opens while the UI thread waits in a dialog,
    ''' once it has stayed open for two ticks: a tick can also come while its Load pumps messages.
    ''' </summary>
    Sub WhenOpen(Of T As Form)(action As Action(Of T))
        Dim tick As New System.Windows.Forms.Timer With {.Interval = 50}
        Dim seen As T = Nothing
        AddHandler tick.Tick, Sub()
                                  Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                  If f IsNot Nothing AndAlso f Is seen Then
                                      tick.Dispose()
                                      action(f)
                                  End If
                                  seen = f
                              End Sub
        tick.Start()
    End Sub

    ''' <summary>
    ''' Clicks the button with this text on the next message box; with every, on each one until the
    ''' timer returned is disposed.
    ''' </summary>
    Function Answer(buttonText As String, Optional every As Boolean = False) As IDisposable
        Dim tick As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tick.Tick, Sub()
                                  For Each f In Application.OpenForms.OfType(Of Form)().ToList()
                                      Dim b = f.Controls.OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = buttonText)
                                      If b IsNot Nothing Then
                                          If Not every Then tick.Dispose()
                                          b.PerformClick()
                                          Return
                                      End If
                                  Next
                              End Sub
        tick.Start()
        Return tick
    End Function
End Module
