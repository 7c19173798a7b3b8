''' <summary>
''' Runs the install or uninstall tasks of a Quatevik_Up package as soon as the form is shown, then
''' closes itself. The package receives LAB_UI and PG_UI and updates them as it works. Each change
''' to the label's text calls LAB_UIManager, which appends the label text to the RTXT_Control log on
''' every second change. A package has to be set, through the constructor or init, before the form
''' is shown.
''' </summary>
Public Class WIN_QUATEVIK_UP_Progression
    ''' <summary>
    ''' The parity of this count decides which label changes are logged.
    ''' </summary>
    Protected nPlotsCount As Integer '--> Increment one time on two
    Protected oUp As Quatevik.UP.Quatevik_Up
    Protected bDo As Boolean

    Public Function init(ByRef oUpPackage As Quatevik.UP.Quatevik_Up, Optional ByVal bInstall As Boolean = True) As Boolean
        If IsNothing(oUpPackage) Then
            Return False
        End If
        Me.oUp = oUpPackage
        Me.bDo = bInstall
        Return True
    End Function

    Public Function doTasks() As Boolean
        If IsNothing(Me.oUp) Then
            Return False
        End If

        ' The log is emptied at the start of each run.
        Me.RTXT_Control.Text = ""

        ' bDo True runs doTasks; False runs undoTasks on the same label and progress bar.
        If Me.bDo Then
            Return Me.oUp.doTasks(Me.LAB_UI, Me.PG_UI)
        End If

        Return Me.oUp.undoTasks(Me.LAB_UI, Me.PG_UI)
    End Function
    '#############################################################################################################################
    Protected Function LAB_UIManager() As Boolean
        Me.nPlotsCount = Me.nPlotsCount + 1
        ' Example: after four text changes the counts are 1, 2, 3 and 4, so only the second and
        ' fourth texts are appended.
        If (Me.nPlotsCount Mod 2) = 0 Then
            RTXT_Control.Update()
            If Me.LAB_UI.Text.StartsWith("[DONE]") Then
                ' Each entry is followed by " \line" and a carriage return.
                Me.RTXT_Control.Text = Me.RTXT_Control.Text + Me.LAB_UI.Text + " \line" + vbCr
                Return True
            End If

            If Me.LAB_UI.Text.StartsWith("[FAILED]") Then
                Me.RTXT_Control.Text = Me.RTXT_Control.Text + Me.LAB_UI.Text + " \line" + vbCr
                Return True
            End If
            Me.RTXT_Control.Text = Me.RTXT_Control.Text + Me.LAB_UI.Text + " \line" + vbCr
            Return True
        End If
        Return False
    End Function
    Private Sub LAB_UI_Changed(sender As Object, e As EventArgs) Handles LAB_UI.TextChanged
        Me.LAB_UIManager()
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' doTasks is called directly here, so the tasks run on the thread that raises Shown, and
        ' the form closes when they return.
        Me.doTasks()
        Me.Close()
    End Sub

    '#############################################################################################################################
    Private Sub New()
        InitializeComponent()
        Me.nPlotsCount = 0
        Me.bDo = False
    End Sub
    Public Sub New(ByRef oUpPackage As Quatevik.UP.Quatevik_Up, Optional bInstall As Boolean = True)
        InitializeComponent()
        Me.nPlotsCount = 0
        ' init replaces this with bInstall; if init rejects a Nothing package, oUp stays Nothing
        ' and doTasks later returns False.
        Me.bDo = False
        If Not Me.init(oUpPackage, bInstall) Then
            Close()
        End If
    End Sub
End Class
