<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One test a job of the program, through Form1's own handlers and the shipped data.</summary>
Public Class JobTests
    ''' <summary>
    ''' The test assembly's base directory, which Start also makes current; the help test expects
    ''' help.chm here, and the convert tests read temp.p21 from here.
    ''' </summary>
    Shared ReadOnly StartFolder As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Conversion writes its result here. One test compares this file with the converted file, and
    ''' another deletes it to show that a refused conversion writes nothing.
    ''' </summary>
    Shared ReadOnly TempP21 As String = Path.Combine(StartFolder, "temp.p21")

    Shared Function MakeP21(ParamArray layers As String()) As String
        ' Each call writes to a fresh unique path in the temp folder, so tests never share or
        ' overwrite each other's input files.
        Dim p21 = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".p21")
        Dim lines As New List(Of String) From {"ISO-10303-21;", "HEADER;", "FILE_SCHEMA(('ASSOCIATIVE_DRAUGHTING'));", "ENDSEC;", "DATA;"}
        For i = 0 To layers.Length - 1
            ' Entity ids start at #10 and the referenced items at #100, both counted by position.
            ' For example, MakeP21("waku", "genkyo") writes #10=…('waku','',(#100)); and
            ' #11=…('genkyo','',(#101));. The convert tests assert on exactly these numbers.
            lines.Add(String.Format("#{0}=PRESENTATION_LAYER_ASSIGNMENT('{1}','',(#{2}));", i + 10, layers(i), i + 100))
        Next
        lines.AddRange({"ENDSEC;", "END-ISO-10303-21;"})
        File.WriteAllLines(p21, lines)
        Return p21
    End Function

    ''' <summary>Clicks ファイル; with no answers given, picks p21 in the file dialog.</summary>
    Shared Sub Open(f As Form, p21 As String, ParamArray answers As Action(Of Form)())
        ' When the caller gives answers, they replace the file pick entirely and p21 is ignored,
        ' which is why some tests pass Nothing.
        Answering(Sub() Click(f, "BT_kizFilOpen"), If(answers.Length = 0, {PickFile(p21)}, answers))
    End Sub

    ''' <summary>Picks standard, work type, category and drawing in the dialog レイヤー名称リスト.</summary>
    Shared Sub Choose(f As Form, ParamArray picks As String())
        ' Each pick is assigned in list order, so picks needs four entries. The answer never
        ' closes the dialog itself. The call therefore succeeds only if these selections make the
        ' dialog close; otherwise Answering closes it after about 3 seconds and fails the test.
        Answering(Sub() Click(f, "Bt_sansyou"),
                  Sub(d)
                      Dim lists = {"LB_KorN", "LB_Bunrui", "LB_koumoku", "LB_File"}
                      For i = 0 To 3
                          Find(Of ListBox)(d, lists(i)).SelectedItem = picks(i)
                      Next
                  End Sub)
    End Sub

    ''' <summary>A main window with 道路詳細設計 平面図 (9 standard names) chosen and p21 opened.</summary>
    Shared Function Ready(p21 As String) As P21CREATE.Form1
        ' The pairing tests depend on this drawing's list starting -TTL, -BGD, -BMK.
        Dim f = Start()
        Choose(f, "国土交通省", "道路", "道路詳細設計", "平面図")
        Open(f, p21)
        Return f
    End Function

    ''' <summary>
    ''' Item texts in display order, read straight from the named ListBox on the form.
    ''' </summary>
    Shared Function List(f As Form, name As String) As String()
        Return Items(Find(Of ListBox)(f, name))
    End Function

    Shared Sub Click(f As Form, name As String)
        ' PerformClick runs the handler synchronously, so any modal dialog it opens blocks here
        ' unless the call is wrapped in Answering.
        Find(Of Button)(f, name).PerformClick()
    End Sub

    ''' <summary>The start, through the Main that the compiler makes for the startup form.</summary>
    <Fact> Sub Start_opens_the_main_window_in_the_current_folder()
        Directory.SetCurrentDirectory(StartFolder)
        Dim title As String = Nothing
        ' EntryPoint.Invoke blocks in the program's message loop, and this timer runs inside that
        ' loop. Closing the first visible main window ends the loop, which lets Invoke return.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim main = Application.OpenForms.OfType(Of P21CREATE.Form1).FirstOrDefault(Function(m) m.Visible)
                                   If main Is Nothing Then Return
                                   timer.Stop()
                                   title = main.Text
                                   main.Close()
                               End Sub
        timer.Start()
        ' Passing Nothing as the argument array works only if the entry point takes no parameters.
        GetType(P21CREATE.Form1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        timer.Dispose()
        Assert.Equal("レイヤー名称適正化ツール", title)
        ' Module1's public shared field myPath is read by reflection and expected to hold the
        ' current directory at start.
        Dim myPath = GetType(P21CREATE.Form1).Assembly.GetType("P21CREATE.Module1").GetField("myPath").GetValue(Nothing)
        Assert.Equal(Directory.GetCurrentDirectory(), myPath)
    End Sub

    <Fact> Sub Open_lists_every_layer_but_the_subfigure_dummy()
        Using f = Start()
            ' The subfigure dummy sits between two real layers, so the test also checks that the
            ' remaining order is kept.
            Dim p21 = MakeP21("waku", "$$SXF_dummy_layer_for_subfigure", "genkyo")
            Open(f, p21)
            Assert.Equal({"waku", "genkyo"}, List(f, "LayerNameList"))
            Assert.EndsWith(Path.GetFileName(p21), Find(Of Label)(f, "Lab_kizonFileName").Text)
            Assert.Equal("現在のレイヤ名", Find(Of Label)(f, "Lab_kizon").Text)
            ' The first item of the first menu opens a file as well. A second open replaces the
            ' layer list rather than adding to it.
            Answering(Sub() f.Menu.MenuItems(0).MenuItems(0).PerformClick(), PickFile(MakeP21("sunpo")))
            Assert.Equal({"sunpo"}, List(f, "LayerNameList"))
        End Using
    End Sub

    <Fact> Sub Open_refuses_a_file_with_more_layers_than_the_standard_list()
        Using f = Start()
            ' 河川 築堤護岸詳細設計 横断図 has 5 standard names, and the file below has 6 layers.
            Choose(f, "国土交通省", "河川", "築堤護岸詳細設計", "横断図")
            Assert.Equal(5, List(f, "LB_Lay").Length)
            Dim p21 = MakeP21("a", "b", "c", "d", "e", "f")
            ' Both answers are given explicitly: first the file pick, then the refusal message.
            Open(f, p21, PickFile(p21), Reply("レイヤー項目が少ない", "OK"))
            Assert.Empty(List(f, "LayerNameList"))
        End Using
    End Sub

    <Fact> Sub Open_with_pairs_pending_drops_them_on_OK_and_keeps_all_on_Cancel()
        Using f = Ready(MakeP21("waku", "genkyo"))
            Click(f, "BT_ALLtuika")
            ' Cancel at the warning means no file dialog opens, so only one answer is queued and
            ' the pending pairs stay.
            Open(f, Nothing, Reply("現在の変換項目は失われます", "Cancel"))
            Assert.Equal(2, List(f, "LB_henkanA").Length)
            ' 9 standard names minus the 2 already paired.
            Assert.Equal(7, List(f, "LB_Lay").Length)
            Open(f, Nothing, Reply("現在の変換項目は失われます", "OK"), PickFile(MakeP21("sunpo")))
            Assert.Empty(List(f, "LB_henkanA"))
            ' OK discards the pairs, and the full 9-name list and its notes come back before the
            ' new file loads.
            Assert.Equal(9, List(f, "LB_Lay").Length)
            Assert.Equal(9, List(f, "LB_bikou").Length)
            Assert.Equal({"sunpo"}, List(f, "LayerNameList"))
        End Using
    End Sub

    <Fact> Sub Choosing_a_drawing_lists_its_standard_layers_and_notes()
        Using f = Start()
            Choose(f, "国土交通省", "道路", "道路詳細設計", "平面図")
            Assert.Equal(9, List(f, "LB_Lay").Length)
            Assert.Equal("-TTL", List(f, "LB_Lay")(0))
            Assert.Equal("外枠、タイトル、凡例、方位", List(f, "LB_bikou")(0))
            Assert.Equal("道路", Find(Of Label)(f, "Lab_Bun").Text)
            Assert.Equal("道路詳細設計(1)-平面図(PL)", Find(Of Label)(f, "Lab_sentaku").Text)

            ' A second choice replaces both lists, here with the 6 names of 農道 縦断図.
            Choose(f, "農林水産省", "農道", "農道詳細設計", "縦断図")
            Assert.Equal({"-TTL", "-BGD", "-CRL", "-STR", "-DIM", "-TXT"}, List(f, "LB_Lay"))
            Assert.Equal("計画縦断線", List(f, "LB_bikou")(2))
            Assert.Equal("農道詳細設計(4)-縦断図(PF)", Find(Of Label)(f, "Lab_sentaku").Text)

            ' Closing the dialog without picking keeps the previous drawing's lists and labels.
            Answering(Sub() Click(f, "Bt_sansyou"), Sub(d) d.Close())
            Assert.Equal(6, List(f, "LB_Lay").Length)
            Assert.Equal("農道", Find(Of Label)(f, "Lab_Bun").Text)
        End Using
    End Sub

    <Fact> Sub Pair_one_prefixes_the_phase_letter_and_takes_name_and_note_out()
        Using f = Ready(MakeP21("waku", "genkyo"))
            Dim lay = Find(Of ListBox)(f, "LB_Lay"), bikou = Find(Of ListBox)(f, "LB_bikou")
            ' The name list and note list mirror each other's selection in both directions.
            lay.SelectedIndex = 3
            Assert.Equal(3, bikou.SelectedIndex)
            bikou.SelectedIndex = 1
            Assert.Equal(1, lay.SelectedIndex)
            Find(Of ListBox)(f, "LayerNameList").SelectedItem = "genkyo"
            ' The phase letter comes from the checked radio button. The pair text reads "old  →
            ' letter+name", with two spaces on each side of the arrow.
            Find(Of RadioButton)(f, "RB_S").Checked = True
            Click(f, "BT_tuika")
            Assert.Equal({"genkyo  →  S-BGD"}, List(f, "LB_henkanA"))
            Assert.Equal({"waku"}, List(f, "LayerNameList"))
            Assert.DoesNotContain("-BGD", List(f, "LB_Lay"))
            Assert.DoesNotContain("現況地物", List(f, "LB_bikou"))
            ' The paired name and its note both leave their lists: 9 − 1 = 8.
            Assert.Equal(8, List(f, "LB_bikou").Length)
        End Using
    End Sub

    <Fact> Sub Pair_all_pairs_the_layers_in_order_with_the_names_from_the_top()
        Using f = Ready(MakeP21("waku", "genkyo"))
            Find(Of RadioButton)(f, "RB_M").Checked = True
            Click(f, "BT_ALLtuika")
            ' Layers are paired in file order with names taken from the top of the list, so -BMK
            ' becomes the first remaining name.
            Assert.Equal({"waku  →  M-TTL", "genkyo  →  M-BGD"}, List(f, "LB_henkanA"))
            Assert.Empty(List(f, "LayerNameList"))
            Assert.Equal("-BMK", List(f, "LB_Lay")(0))
            Assert.Equal("基準点、水準点", List(f, "LB_bikou")(0))
        End Using
    End Sub

    <Fact> Sub Undo_one_puts_layer_name_and_note_back_and_asks_for_a_selection()
        Using f = Ready(MakeP21("waku", "genkyo"))
            Click(f, "BT_ALLtuika")
            Dim pairs = Find(Of ListBox)(f, "LB_henkanA")
            pairs.SelectedIndex = 1
            Click(f, "BT_sakujyo")
            ' With no radio button set in this test, pairs carry the letter C.
            Assert.Equal({"waku  →  C-TTL"}, List(f, "LB_henkanA"))
            Assert.Equal({"genkyo"}, List(f, "LayerNameList"))
            ' The returned name and note are appended at the end, not put back at their original
            ' positions.
            Assert.Equal("-BGD", List(f, "LB_Lay").Last())
            Assert.Equal("現況地物", List(f, "LB_bikou").Last())

            ' With no pair selected, a message is shown and the pair list is left unchanged.
            pairs.SelectedIndex = -1
            Answering(Sub() Click(f, "BT_sakujyo"), Reply("項目を一つ選択してください", "OK"))
            Assert.Equal(1, pairs.Items.Count)
        End Using
    End Sub

    <Fact> Sub Undo_all_puts_every_pair_back()
        Using f = Ready(MakeP21("waku", "genkyo"))
            Click(f, "BT_ALLtuika")
            Click(f, "BT_ALLsakujyo")
            Assert.Empty(List(f, "LB_henkanA"))
            Assert.Equal({"waku", "genkyo"}, List(f, "LayerNameList"))
            ' The 7 untouched names stay first, and the returned names follow in pair order.
            Assert.Equal({"-TTL", "-BGD"}, List(f, "LB_Lay").Skip(7))
            Assert.Equal({"外枠、タイトル、凡例、方位", "現況地物"}, List(f, "LB_bikou").Skip(7))
        End Using
    End Sub

    <Fact> Sub Convert_Yes_overwrites_the_opened_file_through_temp_p21()
        ' Pairing in order maps waku→C-TTL, genkyo→C-BGD and 0→C-BMK, while the dummy keeps its
        ' name.
        Dim p21 = MakeP21("waku", "$$SXF_dummy_layer_for_subfigure", "genkyo", "0")
        Using f = Ready(p21)
            Click(f, "BT_ALLtuika")
            Answering(Sub() Click(f, "BT_jikkou"), Reply("上書きしますか", "Yes"))
            Dim written = File.ReadAllText(p21)
            Assert.Contains("#10=PRESENTATION_LAYER_ASSIGNMENT('C-TTL','',(#100));", written)
            Assert.Contains("('$$SXF_dummy_layer_for_subfigure'", written)
            Assert.Contains("#12=PRESENTATION_LAYER_ASSIGNMENT('C-BGD'", written)
            ' Only the name is renamed, not the same text elsewhere in the line.
            Assert.Contains("#13=PRESENTATION_LAYER_ASSIGNMENT('C-BMK','',(#103));", written)
            ' The overwritten file and temp.p21 hold the same text.
            Assert.Equal(written, File.ReadAllText(TempP21))
            ' A successful conversion clears the pair list.
            Assert.Empty(List(f, "LB_henkanA"))
        End Using
    End Sub

    <Fact> Sub Convert_No_saves_under_the_given_name_and_Cancel_keeps_the_pairs()
        Dim p21 = MakeP21("waku"), before = File.ReadAllText(p21)
        Using f = Start()
            Choose(f, "農林水産省", "ほ場整備", "区画整理設計", "計画平面図")
            Open(f, p21)
            Click(f, "BT_ALLtuika")
            ' Cancel neither writes anything nor drops the pairs.
            Answering(Sub() Click(f, "BT_jikkou"), Reply("上書きしますか", "Cancel"))
            Assert.Equal({"waku  →  C-TTL"}, List(f, "LB_henkanA"))
            Dim target = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".p21")
            ' No opens a save dialog. The result goes to the chosen path, and the opened file
            ' stays as it was.
            Answering(Sub() Click(f, "BT_jikkou"), Reply("上書きしますか", "No"), PickFile(target))
            Assert.Contains("('C-TTL'", File.ReadAllText(target))
            Assert.Equal(before, File.ReadAllText(p21))
        End Using
    End Sub

    <Fact> Sub Convert_stops_before_writing_when_a_new_name_equals_an_unpaired_layer()
        ' Pairing waku with -TTL gives C-TTL, the same name as the unpaired second layer.
        Dim p21 = MakeP21("waku", "C-TTL"), before = File.ReadAllText(p21)
        Using f = Ready(p21)
            Find(Of ListBox)(f, "LB_Lay").SelectedItem = "-TTL"
            Find(Of ListBox)(f, "LayerNameList").SelectedItem = "waku"
            Click(f, "BT_tuika")
            ' Deleting temp.p21 first makes its absence afterwards prove that no write took place.
            File.Delete(TempP21)
            Answering(Sub() Click(f, "BT_jikkou"), Reply("変換後に同一名称レイヤが発生します", "OK"))
            Assert.False(File.Exists(TempP21))
            Assert.Equal(before, File.ReadAllText(p21))
        End Using
    End Sub

    <Fact> Sub Help_opens_help_chm_of_the_start_folder_in_the_help_viewer()
        Dim viewer = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".sh")
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$1"" > ""$0.arg""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & viewer).WaitForExit()
        ' The test expects the help call to launch the program named by MONO_HELP_VIEWER, passing
        ' it the file path.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        Using f = Start()
            f.Menu.MenuItems(1).MenuItems(0).PerformClick()
            ' The viewer runs as a separate process, so the test polls for up to 100 × 100 ms,
            ' about 10 seconds.
            For waited = 1 To 100
                If File.Exists(viewer & ".arg") Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Dim shown = File.ReadAllText(viewer & ".arg").Trim()
            Assert.Equal(Path.Combine(StartFolder, "help.chm"), shown)
            Assert.True(File.Exists(shown))
        End Using
    End Sub

    <Fact> Sub About_box_shows_and_OK_closes_it()
        Using f = Start()
            Dim about As Form = Nothing
            Answering(Sub() f.Menu.MenuItems(1).MenuItems(1).PerformClick(),
                      Sub(d)
                          about = d
                          Press(d, "OK")
                      End Sub)
            Assert.IsType(Of P21CREATE.FR_ver)(about)
            Assert.Equal("バージョン情報", about.Text)
            ' OK hides the box, so it is no longer visible once the answer returns.
            Assert.False(about.Visible)
        End Using
    End Sub

    <Fact> Sub Exit_closes_the_program()
        ' Start is not wrapped in Using here, because the test asserts that the program itself
        ' disposes the form.
        Dim f = Start()
        f.Menu.MenuItems(0).MenuItems(1).PerformClick()
        ' DoEvents processes the pending close before the disposal is checked.
        Application.DoEvents()
        Assert.True(f.IsDisposed)
    End Sub
End Class
