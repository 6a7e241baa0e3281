Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a call that opens modal windows while a watcher timer plays the steps. Each step runs on
''' a one-shot timer of its own, so it may block in a modal window of its own. A form step starts
''' when its form is the top visible form and the previous step has ended or opened another form.
''' Message boxes are answered by Answer steps; any other is read and closed.
''' </summary>
Friend Class UiScript
    Private ReadOnly steps As New List(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))
    Public ReadOnly Boxes As New List(Of String)

    Public Function [On](Of T As Form)(ByVal action As Action(Of T)) As UiScript
        steps.Add(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T, Sub(f) action(CType(f, T))))
        Return Me
    End Function

    ''' <summary>A step on a file dialog, which Mono shows as a form with the dialog's title.</summary>
    Public Function OnDialog(ByVal title As String, ByVal action As Action(Of Form)) As UiScript
        steps.Add(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) f.Text = title, action))
        Return Me
    End Function

    ''' <summary>Answers the next message box with the button that gives this result.</summary>
    Public Function Answer(ByVal result As DialogResult) As UiScript
        steps.Add(Tuple.Create(Of Func(Of Form, Boolean), Action(Of Form))(Nothing, Sub(box) ClickButton(box, result)))
        Return Me
    End Function

    Private Shared Sub ClickButton(ByVal box As Form, ByVal result As DialogResult)
        For Each b As Button In CType(box.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box), Button())
            If b IsNot Nothing AndAlso b.Text.Replace("&", "") = result.ToString() Then b.PerformClick()
        Next
    End Sub

    Private Shared Function TopForm() As Form
        Dim top As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Visible Then top = f
        Next
        Return top
    End Function

    ''' <summary>Runs root with the steps and fails unless every step was played.</summary>
    Public Sub Run(ByVal root As Action)
        Dim nextStep As Integer = 0
        Dim running As Boolean = False
        Dim startedOn As Form = Nothing
        Dim idle As Integer = 0
        Dim lastBox As Form = Nothing
        Dim watcher As New Timer With {.Interval = 40}
        AddHandler watcher.Tick,
            Sub()
                Dim top As Form = TopForm()
                idle += 1
                If top Is Nothing Then Return
                Dim isBox As Boolean = top.GetType().Name = "MessageBoxForm"
                Dim expectsBox As Boolean = nextStep < steps.Count AndAlso steps(nextStep).Item1 Is Nothing
                If isBox AndAlso top IsNot lastBox Then
                    lastBox = top
                    Boxes.Add(CStr(top.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(top)))
                    If expectsBox Then
                        nextStep += 1
                        steps(nextStep - 1).Item2.Invoke(top)
                    Else
                        top.Close()
                    End If
                    idle = 0
                ElseIf Not isBox AndAlso nextStep < steps.Count AndAlso Not expectsBox AndAlso steps(nextStep).Item1.Invoke(top) AndAlso (Not running OrElse top IsNot startedOn) Then
                    Dim stepAction As Action(Of Form) = steps(nextStep).Item2
                    nextStep += 1
                    running = True
                    startedOn = top
                    idle = 0
                    Dim once As New Timer With {.Interval = 1}
                    AddHandler once.Tick, Sub()
                                              once.Stop()
                                              stepAction(top)
                                              running = False
                                          End Sub
                    once.Start()
                ElseIf idle > 250 AndAlso top IsNot fMainForm Then
                    ' Nothing happened for ten seconds: close what blocks, so the test fails
                    ' instead of hanging.
                    top.Close()
                    idle = 0
                End If
            End Sub
        watcher.Start()
        Try
            root()
            For i As Integer = 1 To 10
                Application.DoEvents()
            Next
        Finally
            watcher.Stop()
        End Try
        Assert.True(nextStep = steps.Count, "Only " & nextStep & " of " & steps.Count & " steps were played; message boxes: " & String.Join(" | ", Boxes))
    End Sub

    ''' <summary>
    ''' Shows the main form as Module1 creates it, once, and returns the log text that action adds;
    ''' the main form must be usable again afterwards.
    ''' </summary>
    Public Shared Function LogOf(ByVal action As Action) As String
        If Not fMainForm.Visible Then fMainForm.Show()
        Dim before As Integer = fMainForm.OutText.Text.Length
        action()
        Dim usable As Boolean = fMainForm.Enabled
        fMainForm.Enabled = True
        Assert.True(usable, "The main window was left disabled")
        Return fMainForm.OutText.Text.Substring(before)
    End Function
End Class
