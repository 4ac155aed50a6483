' The form's jobs, clicked on a shown frm_main as a user would. Each test runs on a thread of its
' own: the Clipboard wants a single-threaded apartment, and a messager's timer ticks only on the
' thread that registered it, so none outlives its test. "exit" and EXIT end the whole process, so
' they go to a proxcode.exe started under mono.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xunit builds a new FormTests for each test, so objUC and replies start fresh in each one, and
''' helpers that take no arguments share them through these fields.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' WithEvents means the Handles clause on objUC_NewMessage attaches to each messager that
    ''' RegisterUC assigns here.
    ''' </summary>
    Private WithEvents objUC As cAppMessager
    ''' <summary>
    ''' Filled only by objUC_NewMessage, in arrival order; WaitForReplies watches its Count and the
    ''' asserts compare its order.
    ''' </summary>
    Private ReadOnly replies As New List(Of String)

    ''' <summary>
    ''' Runs body on a new STA thread and blocks until it ends. An exception there is caught,
    ''' because an unhandled one on a thread ends the process, and is rethrown here with its first
    ''' stack trace.
    ''' </summary>
    Private Shared Sub OnOwnThread(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(Sub()
                                               Try
                                                   body()
                                               Catch ex As Exception
                                                   failure = ex
                                               End Try
                                           End Sub)
        ' This must come before Start, because a running thread's apartment cannot be changed.
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' One DoEvents after Show lets the new window handle its pending messages before a test sets
    ''' its boxes.
    ''' </summary>
    Private Shared Function ShownForm() As frm_main
        Dim frm As New frm_main
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' This is raised by the messager's timer on the registering thread, so it runs only while that
    ''' thread pumps messages. An empty message text gives "proxcode: ".
    ''' </summary>
    Private Sub objUC_NewMessage(ByRef FromApplication As String, ByRef MessageText As String) Handles objUC.NewMessage
        replies.Add(FromApplication & ": " & MessageText)
    End Sub

    Private Sub RegisterUC()
        ' Mono starts a form timer only on a thread that has a message queue, and DoEvents makes one.
        Application.DoEvents()
        ' A new messager for each call. Register also deletes messages already waiting for UC, so
        ' an earlier run's leftovers are never read.
        objUC = New cAppMessager
        objUC.Register("UC", CreatingThread)
    End Sub

    ''' <summary>
    ''' Pumps messages every 20 ms so the messager can tick. It returns once count replies are in or
    ''' the time is up; it never fails by itself, and the caller's assert does.
    ''' </summary>
    Private Sub WaitForReplies(ByVal count As Integer, ByVal seconds As Integer)
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do While replies.Count < count And Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' Starts proxcode.exe on a thread of its own, waits until it answers "version", so that it has
    ' registered, and hands it to body; ends it if it still runs after. A version sent before
    ' registration is dropped, so it is sent again, but seldom enough that it is answered once.
    Private Sub WithProxcode(ByVal body As Action(Of Process))
        ' Everything runs on the STA thread, so the messager that RegisterUC makes there ticks
        ' while WaitForReplies pumps.
        OnOwnThread(Sub()
                        ' xunit may run the tests from a shadow copy, so proxcode.exe is taken from the test's own folder.
                        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "proxcode.exe")
                        ' Shell execution is off so mono is started directly. The quotes keep a
                        ' path with spaces as one argument.
                        Dim proxcode As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
                        Try
                            RegisterUC()
                            ' Each try sends "version" and waits up to 3 s, so the 60 s deadline
                            ' allows about 60 / 3 = 20 tries.
                            Dim deadline As Date = Now.AddSeconds(60)
                            Do While replies.Count = 0 And Now < deadline
                                objUC.SendAppMessage("proxcode", "version")
                                WaitForReplies(1, 3)
                            Loop
                            ' If no answer came within the deadline, this fails and Finally still
                            ' ends proxcode.
                            Assert.Contains("proxcode: 1.0.0 0002", replies)
                            body(proxcode)
                        Finally
                            ' The exit tests end proxcode themselves. Any run that stops early
                            ' leaves it running, and it is ended here.
                            If Not proxcode.HasExited Then proxcode.Kill()
                        End Try
                    End Sub)
    End Sub

    ' Answers the next message box with the given button once it shows.
    Private Shared Sub AnswerNextMessageBox(ByVal answer As DialogResult)
        ' This is a Windows Forms timer, so it ticks on this thread while the message box's own
        ' loop pumps. It must be started before the click, which blocks until the box closes.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' The first open form other than frm_main is taken as the box.
                                   ' Stopping the timer first makes it answer only one box, and
                                   ' setting DialogResult closes it.
                                   For Each box As Form In Application.OpenForms
                                       If Not TypeOf box Is frm_main Then
                                           timer.Stop()
                                           box.DialogResult = answer
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ' Each row: the boxes as typed, then the site code box, the user code box and Label6 after Calculate.
    <Theory>
    <InlineData("243", "45457", "243", "03E763230000", "")>
    <InlineData("900", "45457", "099", "02C763230000", "The site code has been changed.")>
    <InlineData("000", "45457", "000", "020163230000", "")>
    <InlineData("243", "00000", "243", "01E600010000", "")>
    <InlineData("", "45457", "", "Please enter the Site Code", "")>
    <InlineData("243", "", "243", "Please enter the Keypad Pin", "")>
    <InlineData("24", "45457", "24", "Site Code must be 3 Characters", "")>
    <InlineData("243", "4545", "243", "Keypad Pin must be 5 Characters", "")>
    <InlineData("abc", "45457", "abc", "Please use numbers only.", "")>
    <InlineData("500", "45457", "500", "Site code should be less than 255", "")>
    <InlineData("243", "70000", "243", "Keypad Pin should be less than 65536", "")>
    <InlineData("-12", "45457", "-12", "Site code should be > than 255", "")>
    Public Sub Calculate_gives_the_user_code(ByVal site As String, ByVal card As String, ByVal shown As String, ByVal code As String, ByVal note As String)
        ' In the second row, "900" comes back as "099" with the change note in Label6. Rows with a
        ' bad input expect a message in the user code box instead of a code.
        OnOwnThread(Sub()
                        Using frm As frm_main = ShownForm()
                            ' Checks that the window opens at least partly on the primary screen.
                            Assert.True(Screen.PrimaryScreen.Bounds.IntersectsWith(frm.Bounds))
                            frm.txt_Site_code.Text = site
                            frm.txt_card_number.Text = card
                            ' PerformClick raises Click synchronously, so the boxes are read just
                            ' after it returns.
                            frm.cmd_new_calculate.PerformClick()
                            Assert.Equal(shown, frm.txt_Site_code.Text)
                            Assert.Equal(code, frm.txt_m1_usercode.Text)
                            Assert.Equal(note, frm.Label6.Text)
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub Calculate_card_number_reads_the_user_code()
        ' A valid code fills sc and cn. The next click, with an 11-character code, must show the
        ' length message and leave sc empty.
        OnOwnThread(Sub()
                        Using frm As frm_main = ShownForm()
                            frm.m1.Text = "00F660730000"
                            frm.btn_Calculate_Card_Number.PerformClick()
                            Assert.Equal("123", frm.sc.Text)
                            Assert.Equal("12345", frm.cn.Text)
                            frm.m1.Text = "00F66073000"
                            frm.btn_Calculate_Card_Number.PerformClick()
                            Assert.Equal("The M1 User Code must be 12 digits long, no space!", frm.Label12.Text)
                            Assert.Equal("", frm.sc.Text)
                            ' Each pair is a wrong code and the message Label12 must show. The
                            ' second pair has the letter O in place of a zero.
                            For Each wrong As String() In {({"13E763230000", "The M1 User Code must start with 0!"}), ({"0O3E76320000", "The M1 User Code must hold only the digits 0 to 9 and A to F!"})}
                                frm.m1.Text = wrong(0)
                                frm.btn_Calculate_Card_Number.PerformClick()
                                Assert.Equal(wrong(1), frm.Label12.Text)
                            Next
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub Copy_puts_the_user_code_on_the_clipboard()
        OnOwnThread(Sub()
                        Using frm As frm_main = ShownForm()
                            ' The first click, with the user code box empty, must give the
                            ' message. The second must copy the code and clear Label6.
                            frm.btn_copy.PerformClick()
                            Assert.Equal("You cannot copy an empty value!", frm.Label6.Text)
                            frm.txt_m1_usercode.Text = "03E763230000"
                            frm.btn_copy.PerformClick()
                            Assert.Equal("03E763230000", Clipboard.GetText())
                            Assert.Equal("", frm.Label6.Text)
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub Paste_asks_before_it_pastes_over_a_code()
        OnOwnThread(Sub()
                        Using frm As frm_main = ShownForm()
                            Clipboard.SetText("00F660730000")
                            ' Pasting into an empty m1 asks nothing. With "03E7" there, No
                            ' appends: "03E7" & "00F660730000" = "03E700F660730000". Yes replaces
                            ' the text.
                            frm.btn_paste.PerformClick()
                            Assert.Equal("00F660730000", frm.m1.Text)
                            frm.m1.Text = "03E7"
                            AnswerNextMessageBox(DialogResult.No)
                            frm.btn_paste.PerformClick()
                            Assert.Equal("03E700F660730000", frm.m1.Text)
                            AnswerNextMessageBox(DialogResult.Yes)
                            frm.btn_paste.PerformClick()
                            Assert.Equal("00F660730000", frm.m1.Text)
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub Requests_from_UC_are_answered()
        OnOwnThread(Sub()
                        Using frm As frm_main = ShownForm()
                            RegisterUC()
                            ' Six requests give nine replies. "version" and the first two requests
                            ' give one each. "abc45457", "50045457" and "24370000" give two each:
                            ' an empty reply, then the message.
                            For Each request As String In {"version", "24345457", "90045457", "abc45457", "50045457", "24370000"}
                                objUC.SendAppMessage("proxcode", request)
                            Next
                            WaitForReplies(9, 20)
                            Assert.Equal({"proxcode: 1.0.0 0002", "proxcode: 03E763230000", "proxcode: 02C763230000", "proxcode: ", "proxcode: Please use numbers only.",
                                          "proxcode: ", "proxcode: Site code should be less than 255", "proxcode: ", "proxcode: Keypad Pin should be less than 65536"}, replies)
                            ' The boxes keep the last request split 3 + 5: "24370000" gives "243"
                            ' and "70000".
                            Assert.Equal("243", frm.txt_Site_code.Text)
                            Assert.Equal("70000", frm.txt_card_number.Text)
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub Another_process_gets_answers_and_exit_ends_the_program()
        WithProxcode(Sub(proxcode)
                         ' The wait for registration may have gathered more than one version
                         ' answer, so they are cleared before counting.
                         replies.Clear()
                         objUC.SendAppMessage("proxcode", "24345457")
                         objUC.SendAppMessage("proxcode", "abc45457")
                         ' One reply for the valid request, then two for "abc45457": an empty one,
                         ' then the message.
                         WaitForReplies(3, 20)
                         Assert.Equal({"proxcode: 03E763230000", "proxcode: ", "proxcode: Please use numbers only."}, replies)
                         objUC.SendAppMessage("proxcode", "exit")
                         ' WaitForExit returns False if proxcode is still running after 20 s.
                         Assert.True(proxcode.WaitForExit(20000))
                     End Sub)
    End Sub

    <Fact>
    Public Sub EXIT_button_ends_the_program()
        WithProxcode(Sub(proxcode)
                         ' EXIT has the lowest tab index, so it holds the focus when the window opens.
                         Process.Start("xdotool", "search --sync --name ""M1 Prox Code Calculator"" windowfocus --sync key space").WaitForExit()
                         ' The same 20 s limit as the "exit" test.
                         Assert.True(proxcode.WaitForExit(20000))
                     End Sub)
    End Sub
End Class
