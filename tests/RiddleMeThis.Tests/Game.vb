<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's main window, Form1's default instance as the program shows it, with the world
''' client's stand-in: its chat file is chat.txt in the program's folder, which is also the current
''' folder, where the program keeps Riddles.txt and RiddleMeThis.rbu.
''' </summary>
Public NotInheritable Class Game
    Implements IDisposable

    Public ReadOnly Form As Form1

    ''' <summary>
    ''' Starts the program, from the given current folder or else its own; a restart keeps the chat,
    ''' the backup and the saved settings.
    ''' </summary>
    Public Sub New(Optional world As Boolean = True, Optional restart As Boolean = False, Optional folder As String = Nothing)
        Environment.CurrentDirectory = If(folder, Application.StartupPath)
        If restart Then
            Riddle_Me_This.My.Settings.Reload()
        Else
            File.Delete("chat.txt")
            File.Delete("RiddleMeThis.rbu")
            If world Then File.WriteAllText("chat.txt", "")
            Riddle_Me_This.My.Settings.Reset()
            Riddle_Me_This.My.Settings.TalkDelay = 0.1
            Riddle_Me_This.My.Settings.ESPDelay = 0.1
        End If
        Form = Riddle_Me_This.My.MyProject.Forms.Form1
        Form.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>The chat's lines, as the world client shows them.</summary>
    Public Shared ReadOnly Property Chat As String()
        Get
            Return File.ReadAllLines("chat.txt")
        End Get
    End Property

    ''' <summary>The chat's lines after the last one that holds the given text.</summary>
    Public Shared Function ChatAfter(text As String) As String()
        Dim lines = Chat
        Return lines.Skip(Array.FindLastIndex(lines, Function(l) l.Contains(text)) + 1).ToArray()
    End Function

    ''' <summary>The chat's last lines.</summary>
    Public Shared Function LastLines(count As Integer) As String()
        Dim lines = Chat
        Return lines.Skip(lines.Length - count).ToArray()
    End Function

    ''' <summary>"Host: " before each line: what the host's avatar says in the chat.</summary>
    Public Shared Function Host(ParamArray lines As String()) As String()
        Return lines.Select(Function(l) "Host: " & l).ToArray()
    End Function

    ''' <summary>A player's side: appends lines to the chat.</summary>
    Public Shared Sub Say(ParamArray lines As String())
        File.AppendAllLines("chat.txt", lines)
    End Sub

    ''' <summary>A mouse click on an enabled control, raised as the control raises it.</summary>
    Public Shared Sub Click(control As Control)
        Assert.True(control.Enabled AndAlso control.Visible, control.Name & " is not there to click")
        Raise(control, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>A click on a menu entry.</summary>
    Public Shared Sub Choose(item As ToolStripItem)
        Assert.True(item.Enabled, item.Text & " is disabled")
        item.PerformClick()
    End Sub

    ''' <summary>A click on a player's row.</summary>
    Public Sub ClickRow(index As Integer)
        SelectRow(index)
        Raise(Form.ListView1, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Selects only the player's row.</summary>
    Public Sub SelectRow(index As Integer)
        Form.ListView1.SelectedItems.Clear()
        Form.ListView1.Items(index).Selected = True
    End Sub

    Public Shared Sub Raise(target As Object, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>Runs the action; each modal form shown meanwhile goes to the handler once.</summary>
    Public Shared Sub WithModal(handler As Action(Of Form), action As Action)
        Dim seen As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.Modal AndAlso f.Visible AndAlso seen.Add(f) Then handler(f)
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
    End Sub

    ''' <summary>Runs the action, answers each message box with the result, returns their texts.</summary>
    Public Shared Function Answer(result As DialogResult, action As Action) As List(Of String)
        Dim texts As New List(Of String)
        WithModal(Sub(f)
                      If f.GetType().Name <> "MessageBoxForm" Then Return
                      texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                      f.DialogResult = result
                  End Sub, action)
        Return texts
    End Function

    ''' <summary>Waits while the window handles its events, until the condition holds.</summary>
    Public Shared Sub WaitFor(condition As Func(Of Boolean), seconds As Integer)
        Dim watch = Stopwatch.StartNew()
        Do Until condition() OrElse watch.Elapsed.TotalSeconds > seconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Start Game, and the players registered through the chat and Get Registers.</summary>
    Public Sub StartWith(ParamArray names As String())
        Click(Form.btnStartGame)
        Register(names)
    End Sub

    ''' <summary>Players registered through the chat and Get Registers.</summary>
    Public Sub Register(ParamArray names As String())
        Say(names.Select(Function(n) "ESP from " & n & ": $").ToArray())
        Click(Form.btnGetRegisters)
    End Sub

    ''' <summary>The players' scores, in the list's order, as a backup would give them.</summary>
    Public Sub Score(ParamArray points As Integer())
        For i As Integer = 0 To points.Length - 1
            Form.ListView1.Items(i).SubItems(1).Text = CStr(points(i))
        Next
    End Sub

    ''' <summary>Load Riddle, then Send Riddle: the round runs.</summary>
    Public Sub StartRound()
        Click(Form.btnNextRound)
        Click(Form.btnNextRound)
    End Sub

    ''' <summary>The player list as "name|points" rows, in its order.</summary>
    Public Function Players() As String()
        Return Form.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Timer1.Stop()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Form.Dispose()
    End Sub
End Class
