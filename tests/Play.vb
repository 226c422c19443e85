Imports System.Collections.Generic
Imports System.Threading

' Runs a test on one UI thread, with the program's Form1 made as Main makes it, and answers
' the program's modal boxes as a player would: each box that opens takes the next answer in
' line, or OK when none is left.
Public Class Play
    Implements IDisposable

    Private Shared ui_thread As Thread
    Private Shared work As New System.Collections.Concurrent.BlockingCollection(Of Action)

    Public game As PuertoRico.Form1
    Public answers As New Queue(Of Object)
    ' The type name and Label1 text of every box answered, in order.
    Public seen As New List(Of String)
    Private WithEvents clicker As New System.Windows.Forms.Timer()
    Private answering As Boolean

    ' Runs body on the UI thread and returns when it ends, passing on any failure.
    Public Shared Sub Run(ByVal body As Action(Of Play))
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        SyncLock work
            If ui_thread Is Nothing Then
                ui_thread = New Thread(AddressOf ui_loop)
                ui_thread.IsBackground = True
                ui_thread.SetApartmentState(ApartmentState.STA)
                ui_thread.Start()
            End If
        End SyncLock
        work.Add(Sub()
                     Try
                         Using p As New Play()
                             body(p)
                         End Using
                     Catch ex As Exception
                         failure = ex
                     End Try
                     done.Set()
                 End Sub)
        done.WaitOne()
        If failure IsNot Nothing Then
            Throw New Exception(failure.Message, failure)
        End If
    End Sub

    Private Shared Sub ui_loop()
        System.IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
        For Each item As Action In work.GetConsumingEnumerable()
            item()
        Next
    End Sub

    Private Sub New()
        game = New PuertoRico.Form1()
        game.Show()
        clicker.Interval = 20
        clicker.Enabled = True
    End Sub

    ' Dismisses the cover screen with its OK, as the player does first.
    Public Sub Start()
        game.nondis_button.PerformClick()
    End Sub

    ' Cover OK, Game > New with this many players, as Game > Setup sets them, and Start Game.
    Public Sub NewGame(Optional ByVal players As Integer = 3)
        Start()
        game.setup_form.num_players_updown.Value = players
        game.menu_game_new.PerformClick()
        game.start_game_button.PerformClick()
    End Sub

    ' Moves n barrels of a good (0 indigo .. 4 coffee) from the bank to a player's goods, as
    ' production would, so the program's count of every good still adds up.
    Public Sub Give(ByVal goods() As Integer, ByVal good As Integer, ByVal n As Integer)
        goods(good) = goods(good) + n
        game.goods_bank_array(good) = game.goods_bank_array(good) - n
    End Sub

    ' Queues answers: the text of a button to click, or an Action(Of Form) that works the box.
    Public Sub Answer(ByVal ParamArray what() As Object)
        For Each a As Object In what
            answers.Enqueue(a)
        Next
    End Sub

    Private Sub clicker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles clicker.Tick
        ' The last box open is the topmost: a message box that a dialog shows comes after it.
        Dim box As Form = Nothing
        For Each open As Form In Application.OpenForms
            If open.Visible And open.Modal And open IsNot game Then box = open
        Next
        If box Is Nothing Or answering Then
            Exit Sub
        End If
        Dim text As Control() = box.Controls.Find("Label1", True)
        seen.Add(box.GetType().Name & ": " & If(text.Length > 0, text(0).Text, ""))
        Dim answer As Object = If(answers.Count > 0, answers.Dequeue(), "OK")
        ' The answer runs once this Tick has returned: Mono fires no Tick while one runs, so a
        ' box that the answer opens (a refusal's MsgBox) would never be answered.
        answering = True
        box.BeginInvoke(New MethodInvoker(Sub()
                                              answering = False
                                              If TypeOf answer Is Action(Of Form) Then
                                                  CType(answer, Action(Of Form))(box)
                                              Else
                                                  Click(box, answer)
                                              End If
                                          End Sub))
    End Sub

    ' A player's click on a picture or label: raises its Click event, so the handler Form1 wires runs.
    Public Shared Sub ClickOn(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ' Clicks the button with this text on a box, or closes it and fails the test if it has none.
    Public Shared Sub Click(ByVal box As Control, ByVal text As String)
        For Each c As Control In box.Controls
            If TypeOf c Is Button And c.Text = text And c.Visible Then
                CType(c, Button).PerformClick()
                Exit Sub
            End If
        Next
        CType(box, Form).Close()
        Throw New InvalidOperationException("No " & text & " button on " & box.GetType().Name)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clicker.Enabled = False
        clicker.Dispose()
        Try
            game.sw.Close()
        Catch
        End Try
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            f.Dispose()
        Next
        game.Dispose()
    End Sub
End Class
