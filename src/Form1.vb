' Renames the layers in an SXF .P21 file to standard layer names read from a CSV table.
' kizonfileopen passes each line to searchstring and puts the layer names it finds on
' PRESENTATION_LAYER_ASSIGNMENT lines into LayerNameList. sansyouList fills LB_Lay with standard
' names and LB_bikou with their descriptions at matching indexes. The add and undo buttons move
' pairs between these lists and LB_henkanA, whose entries read "old  →  prefix+standard" and are
' split again by fixed offsets around the arrow. BT_jikkou rewrites the file through temp.p21
' using those pairs and then clears all four lists.
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Holds the name pulled out by the last successful searchstring call; kizonfileopen reads it
    ''' right after a True return, so the two must stay in that order.
    ''' </summary>
    Dim layername As String

    ''' <summary>
    ''' myPath is taken from the current directory once at startup, and the data CSVs, temp.p21 and
    ''' help.chm are all resolved against it, so a later change of current directory does not move
    ''' them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '================================================
        '初期設定
        '================================================
        '  起動時のフォルダパス取得 
        myPath = CurDir()

    End Sub

#Region "StandardModule"

    ''' <summary>
    ''' The menu item and BT_kizFilOpen both go through kizonfileopen, so they behave the same.
    ''' </summary>
    Private Sub MenuP21Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuP21Open.Click
        'ファイル選択ダイアログボックスオープン
        kizonfileopen()
    End Sub
    ''' <summary>
    ''' Returns True only for a line that has the assignment keyword and whose name is not the
    ''' subfigure dummy layer; the name is left in the layername field. On an exception it shows
    ''' messe1 and returns False, which was set first.
    ''' </summary>
    Private Function searchstring(ByVal recbuff As String, ByVal linecounter As Integer)
        Try
            searchstring = False
            Dim no1, no2, no3 As Integer
            no1 = InStr(recbuff, "PRESENTATION_LAYER_ASSIGNMENT")  'PRESENTATION_LAYER_ASSIGNMNET文字を含む文字列
            If no1 > 0 Then
                no2 = InStr(recbuff, "'")                           'シングルクォート位置
                no3 = InStr(recbuff, ",")                           'コンマ位置（シングルクォート位置よりもひとつあと）
                ' The name runs from after the first quote up to the quote just before the first
                ' comma. For "...('AB',..." with the quote at 5 and the comma at 9: namelength =
                ' 9-3-5+1 = 2, so Mid(…, 6, 2) = "AB". A comma inside the name cuts it short, and a
                ' comma before the quote gives a negative length, which throws.
                Dim namelength As Integer = no3 - 3 - no2 + 1       '取り出す長さ
                layername = Mid(recbuff, no2 + 1, namelength)       'レイヤー名称をlayername
                ' The dummy layer is skipped with the result still False, so it never reaches
                ' LayerNameList and cannot be mapped.
                If layername = "$$SXF_dummy_layer_for_subfigure" Then
                    Exit Function
                End If
                searchstring = True
            End If
        Catch
            '飛んできたエラー返す
            messe1()
        End Try

    End Function

#End Region

#Region "ボタン動作"


    ''' <summary>
    ''' One dialog instance is created with Form1 and reused by every click of the reference button.
    ''' </summary>
    Dim FR_LayerName As New FR_LayerName

    ''' <summary>
    ''' The dialog reports its outcome through getEND: zero means nothing was chosen and the current
    ''' standard list is kept.
    ''' </summary>
    Private Sub Bt_sansyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_sansyou.Click
        'レイヤ名称参照クリックしたときの動作
        'データフォームを開く
        FR_LayerName.ShowDialog()
        'データフォームを閉じたらデータの情報受け取り
        If getEND = 0 Then Exit Sub

        '参考リスト表示処理による
        sansyouList()
        ' getEND is reset so that a later dialog closed without a choice is not taken as a new
        ' selection.
        getEND = 0

    End Sub

    ''' <summary>
    ''' BT_tuika needs a selection in both lists, so each list's handler checks the other list.
    ''' </summary>
    Private Sub LayerNameList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LayerNameList.SelectedIndexChanged
        '変換元レイヤ名を選択したら
        If LB_Lay.SelectedIndex = -1 Then
            BT_tuika.Enabled = False
        Else
            BT_tuika.Enabled = True
        End If
    End Sub
    Private Sub LB_Lay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_Lay.SelectedIndexChanged
        '該当レイヤー名を選択したら
        If LayerNameList.SelectedIndex = -1 Then
            BT_tuika.Enabled = False
        Else
            BT_tuika.Enabled = True
        End If
        ' LB_bikou holds the description for the LB_Lay item at the same index, so the selections
        ' are kept in step; LB_bikou_SelectedIndexChanged does the reverse.
        LB_bikou.SelectedIndex = LB_Lay.SelectedIndex
    End Sub

    ''' <summary>
    ''' Moves one pair into LB_henkanA as "file layer  →  prefix+standard". The file layer leaves
    ''' LayerNameList, and the standard leaves LB_Lay and LB_bikou at the same index, so neither can
    ''' be used twice.
    ''' </summary>
    Private Sub BT_tuika_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_tuika.Click
        '該当レイヤー名に対して　S/D/C/M＋下線のいずれか
        '--------------------------------------------------
        '  変換元レイヤ名　該当レイヤー名がセットされていたら　変換リストに転送
        '  選択されたレイヤ名は削除する　（リストとは逆で変換元と基準の分）
        '--------------------------------------------------
        Dim x As Integer
        Dim tuika As String
        Dim t As String

        If RB_S.Checked = True Then
            t = "S"
        End If
        If RB_D.Checked = True Then
            t = "D"
        End If
        If RB_C.Checked = True Then
            t = "C"
        End If
        If RB_M.Checked = True Then
            t = "M"
        End If


        ' With file layer "AB", prefix S and standard "X", the entry is "AB  →  SX"; the undo and
        ' run handlers rely on exactly two spaces on each side of the arrow.
        tuika = LayerNameList.SelectedItem & "  →  " & t & LB_Lay.SelectedItem
        LB_henkanA.Items.Add(tuika)
        LayerNameList.Items.Remove(LayerNameList.SelectedItem)

        ' The index comes from LB_Lay and is used for both removals so that LB_bikou stays aligned
        ' with it.
        x = LB_Lay.SelectedIndex
        LB_bikou.Items.RemoveAt(x)
        LB_Lay.Items.Remove(LB_Lay.Items.Item(x))

        ' The reference button is locked while mappings are pending, so the standard list cannot
        ' change under them.
        Bt_sansyou.Enabled = False
        BT_ALLsakujyo.Enabled = True
        BT_jikkou.Enabled = True


    End Sub

    Private Sub RB_S_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_S.CheckedChanged

    End Sub

    Private Sub LB_henkanA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_henkanA.SelectedIndexChanged
        ' Selecting a pending entry enables the single undo button.
        BT_sakujyo.Enabled = True

    End Sub

    ''' <summary>
    ''' Undoes one pending entry. It puts the file layer back in LayerNameList and the unprefixed
    ''' standard back in LB_Lay, then rereads the CSV to restore the matching description in
    ''' LB_bikou.
    ''' </summary>
    Private Sub BT_sakujyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_sakujyo.Click
        '取り消しボタン処理
        '選択されているアイテムを基準リスト及び変換元リストに戻す
        '変換元も同じように標記の元に戻しておく


        Dim keyCode As String
        Dim iName As String 'もとの名称
        Dim kName As String '変換後名称（基準名）
        Dim moto As String


        Try
            If LB_henkanA.SelectedIndex = -1 Then   '選択しているレイヤーがレイヤーリストにない

                MsgBox("項目を一つ選択してください")
                Exit Sub
            End If

            ' Parsed with the offsets traced below: for "AB  →  SX" the arrow is at 5, iName
            ' becomes "AB" and kName becomes "X", because the prefix letter is dropped along with
            ' the arrow.
            kName = LB_henkanA.SelectedItem
            Dim nagasa As Integer
            Dim ichi As Integer '->の位置
            nagasa = Len(kName)
            ichi = InStr(kName, "→")

            iName = kName.Remove(ichi - 3, nagasa - ichi + 3)   '印字名から基準を削除
            kName = kName.Remove(0, ichi + 3)   '基準名から印字名を削除

            LayerNameList.Items.Add(iName)
            LB_Lay.Items.Add(kName)


            ' daibunrui picks the kokudo or nougyou table, and FilNo picks the numbered file
            ' within it; both are read but never assigned in this class.
            Select Case daibunrui
                Case 1
                    moto = myPath & "\data\kokudo" & FilNo & ".csv"
                Case 2
                    moto = myPath & "\data\nougyou" & FilNo & ".csv"
            End Select

            Dim fileno As Integer = FreeFile()
            FileOpen(fileno, moto, OpenMode.Input)

            ' Input reads one comma-separated field at a time. When a field equals Lay_name, the
            ' next field is the standard name; if that equals kName, the field after it is the
            ' description.
            While EOF(fileno) <> True
                Input(fileno, keyCode) 'レイヤー名
                If keyCode = Lay_name Then
                    Input(fileno, keyCode)  '基準名
                    If keyCode = kName Then
                        Input(fileno, keyCode) '説明

                        LB_bikou.Items.Add(keyCode)
                    End If
                End If
            End While

            FileClose(fileno)

            ' The entry is removed only after the CSV read, so a failure in the read leaves it
            ' pending.
            LB_henkanA.Items.Remove(LB_henkanA.SelectedItem)


            BT_ALLtuika.Enabled = True
            ' Once nothing is pending, the buttons go back to their state before any add,
            ' including reference and file open.
            If LB_henkanA.Items.Count = 0 Then  '全アイテムを取り消したら
                BT_sakujyo.Enabled = False      '全削除トリガー制御
                BT_jikkou.Enabled = False       '実行トリガ
                Bt_sansyou.Enabled = True       '参照制御
                BT_kizFilOpen.Enabled = True    '既存オープン制御
            End If
        Catch
            ' FileClose with no arguments closes every file opened through FileOpen, whichever
            ' step threw.
            FileClose()
            messe1()
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the P21 open menu item.
    ''' </summary>
    Private Sub BT_kizFilOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_kizFilOpen.Click
        kizonfileopen()

    End Sub

    '****************************************
    ' 変換処理　リスト操作
    '****************************************
    Private Sub BT_jikkou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_jikkou.Click
        'オープンしたファイルを一ラインずつ名前置き換え後にコピー
        Dim i, j, k, ret, moto, sak As Integer
        Dim qpos, cpos As Integer
        Dim mabatu As String
        Dim iName As String 'もとの名称
        Dim kName As String '変換後名称（基準名）
        Dim bufi As String
        Dim buff As String

        Try


            ' k is the number of pending mappings, and i is the number of file layers that are not
            ' being renamed.
            k = LB_henkanA.Items.Count  '変換アイテム数確定
            i = LayerNameList.Items.Count
            '変換前と変換後名称配列
            Dim tazi(k - 1, 1) As String

            ' Each entry is split into tazi(j, 0), the old name, and tazi(j, 1), the new name.
            ' Removing ichi+2 keeps the prefix letter, so "AB  →  SX" gives "SX".
            For j = 0 To k - 1
                mabatu = LB_henkanA.Items.Item(j)               'アイテム取り出し
                Dim nagasa As Integer
                Dim ichi As Integer '->の位置
                nagasa = Len(mabatu)
                ichi = InStr(mabatu, "→")
                iName = mabatu.Remove(ichi - 3, nagasa - ichi + 3)   '印字名から基準を削除
                kName = mabatu.Remove(0, ichi + 2)   '基準名から印字名を削除
                tazi(j, 0) = iName  'もとの名称
                tazi(j, 1) = kName  '変換後名称
                Dim n As Integer
                For n = 0 To i - 1
                    ' A new name equal to a layer that keeps its name would give two layers with
                    ' the same name, so the run stops before any file is opened.
                    If kName = LayerNameList.Items(n) Then  '変換後同一レイヤー名称出現時　警告
                        MsgBox("変換後に同一名称レイヤが発生します。回避してください")
                        Exit Sub
                    End If
                Next
            Next

            '既存ファイル読み込み出力ファイルオープン（とりあえず仮ファイル）
            '出力先はtemp.p21に。置換えが終わり次第ユーザー指定場所へファイルコピー
            buff = myPath & "\temp.p21"
            '参照ファイルオープン
            moto = FreeFile()
            ' The source is read line by line and written to temp.p21 under myPath, so the chosen
            ' file is changed only by the copy after the prompt.
            FileOpen(moto, getfile, OpenMode.Input)
            '作成ファイルオープン　一時ファイル
            sak = FreeFile()
            FileOpen(sak, buff, OpenMode.Output)
            While EOF(moto) <> True
                bufi = LineInput(moto)
                '置き換え処理
                If InStr(bufi, "PRESENTATION_LAYER_ASSIGNMENT") > 0 Then
                    'シングルクォート位置
                    qpos = InStr(bufi, "'")
                    '文字区切り位置
                    cpos = InStr(bufi, ",")
                    ' The same extraction as in searchstring, so a line's name matches tazi(j, 0)
                    ' exactly when searchstring found that name.
                    Dim namelength As Integer = cpos - 3 - qpos + 1
                    'レイヤー名取り出し
                    mabatu = Mid(bufi, qpos + 1, namelength)
                    For j = 0 To k - 1
                        ' Only a line whose extracted name equals the old name is rewritten, and
                        ' only the name itself, so the keyword and other fields stay as they are.
                        If tazi(j, 0) = mabatu Then
                            ' qpos is the 1-based position of the quote, which as a 0-based index
                            ' is the first letter of the name. With the quote at 5 and the name
                            ' "AB", two characters are removed from index 5 and the new name is
                            ' inserted there.
                            bufi = bufi.Remove(qpos, namelength).Insert(qpos, tazi(j, 1))
                            Exit For
                        End If
                    Next
                End If
                ' Every line is written, changed or not, so the output keeps the line count and
                ' order of the source.
                PrintLine(sak, bufi)
            End While
            FileClose(moto)
            FileClose(sak)

            ' Yes overwrites the opened file, No asks for another path, and Cancel keeps temp.p21
            ' and leaves all lists and pending mappings as they were.
            ret = MsgBox("上書きしますか？別名保存の場合は「いいえ」を押してください", MsgBoxStyle.YesNoCancel)
            Dim st As String
            Select Case ret
                Case MsgBoxResult.Cancel
                    Exit Sub
                Case MsgBoxResult.Yes
                    FileCopy(buff, getfile)
                Case MsgBoxResult.No
                    With SaveFileDialog1
                        .Title = "保存先の指定"
                        .Filter = "SXF形式(*.P21)|*.P21"
                        .FilterIndex = 1
                        .OverwritePrompt = True

                    End With
                    ' Cancelling the save dialog also returns before the lists are cleared, so the
                    ' run can be repeated.
                    If SaveFileDialog1.ShowDialog() <> DialogResult.Cancel Then
                        st = SaveFileDialog1.FileName
                    Else
                        Exit Sub
                    End If

                    FileCopy(buff, st)

            End Select

            '全リストクリア
            LayerNameList.Items.Clear() '元リスト
            LB_Lay.Items.Clear()        '該当
            LB_bikou.Items.Clear()      '備考
            LB_henkanA.Items.Clear()    '変換後
            BT_ALLsakujyo.Enabled = False
            BT_kizFilOpen.Enabled = True
            Bt_sansyou.Enabled = True
            BT_jikkou.Enabled = False

        Catch
            ' Both handles are closed here, since an exception can come from reading or writing.
            FileClose(moto, sak)
            messe1()
        End Try

    End Sub

    ''' <summary>
    ''' Pairs every file layer with standards in list order, using the single prefix chosen by the
    ''' radio buttons. With file layers A, B and standards X, Y, Z, the entries are "A  →  SX" and
    ''' "B  →  SY", and Z stays.
    ''' </summary>
    Private Sub BT_ALLtuika_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_ALLtuika.Click
        '全てを追加クリック


        Dim toutaru As Integer '全数
        Dim tuika As String
        Dim i As Integer
        Dim t As String


        Try

            If RB_S.Checked = True Then
                t = "S"
            End If
            If RB_D.Checked = True Then
                t = "D"
            End If
            If RB_C.Checked = True Then
                t = "C"
            End If
            If RB_M.Checked = True Then
                t = "M"
            End If

            toutaru = LayerNameList.Items.Count

            'ALLが行われた場合に　セットされているSDCM＋下線を基準に統一する

            '全数ループ
            For i = 0 To toutaru - 1
                ' Item(0) is taken each time because the previous standard was just removed, so
                ' the head of LB_Lay is always the next one unused.
                tuika = LayerNameList.Items.Item(i) & "  →  " & t & LB_Lay.Items.Item(0)
                LB_henkanA.Items.Add(tuika)
                LB_Lay.Items.Remove(LB_Lay.Items.Item(0))
                ' The description at the head of LB_bikou is removed too, keeping it aligned with
                ' LB_Lay.
                LB_bikou.Items.Remove(LB_bikou.Items.Item(0))
            Next
            ' LayerNameList is cleared only after the loop, so the loop can read it by index while
            ' it runs.
            LayerNameList.Items.Clear() '無事移せたらリストクリア

            'ボタン制御
            Bt_sansyou.Enabled = False
            BT_jikkou.Enabled = True
            BT_ALLsakujyo.Enabled = True
            BT_ALLtuika.Enabled = False
            BT_tuika.Enabled = False
        Catch
            ' An exception here, for example when there are fewer standards than file layers,
            ' shows messe2 instead of messe1.
            messe2()
        End Try
    End Sub

    ''' <summary>
    ''' Undoes every pending entry in the same way as BT_sakujyo. Restored standards are added at
    ''' the end of LB_Lay and LB_bikou, so their order can differ from the CSV.
    ''' </summary>
    Private Sub BT_ALLsakujyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_ALLsakujyo.Click
        '全削除クリック
        '全てを変換後リストから

        Dim j, kazu As Integer
        Dim keyCode As String
        Dim iName As String 'もとの名称
        Dim kName As String '変換後名称（基準名）
        Dim moto As String

        ' The CSV path is built once before the loop, since daibunrui and FilNo do not change
        ' within it.
        Select Case daibunrui
            Case 1
                moto = myPath & "\data\kokudo" & FilNo & ".csv"
            Case 2
                moto = myPath & "\data\nougyou" & FilNo & ".csv"
        End Select
        Try

            kazu = LB_henkanA.Items.Count   '変換後アイテム数確定

            '全数ループ
            '変換後リストの最初の一つを左のリスト、次のリストに戻す
            For j = 0 To kazu - 1
                keyCode = LB_henkanA.Items.Item(j) '選択アイテム保存　名称取り出し

                Dim nagasa As Integer
                Dim ichi As Integer '->の位置
                nagasa = Len(keyCode)
                ichi = InStr(keyCode, "→")
                ' Same offsets as BT_sakujyo: iName is the file's layer and kName is the unprefixed
                ' standard name.
                iName = keyCode.Remove(ichi - 3, nagasa - ichi + 3)   '印字名から基準を削除
                kName = keyCode.Remove(0, ichi + 3)   '基準名から印字名を削除

                ' Each pair goes back before the CSV is reread for its description, so LB_bikou
                ' grows in step with LB_Lay.
                LayerNameList.Items.Add(iName)
                LB_Lay.Items.Add(kName)

                ' The CSV is opened and scanned once for each entry, because Input reads only
                ' forward.
                Dim fileno As Integer = FreeFile()
                FileOpen(fileno, moto, OpenMode.Input)

                While EOF(fileno) <> True
                    Input(fileno, keyCode) 'レイヤー名

                    If keyCode = Lay_name Then
                        Input(fileno, keyCode)  '基準名
                        If keyCode = kName Then
                            Input(fileno, keyCode) '説明

                            LB_bikou.Items.Add(keyCode)
                        End If
                    End If
                End While

                FileClose(fileno)
            Next
            ' The pending list is cleared only after every entry has been restored, so the loop
            ' can index it while it runs.
            LB_henkanA.Items.Clear()
            BT_ALLtuika.Enabled = True
            If LB_henkanA.Items.Count = 0 Then  '全アイテムを取り消したら
                BT_sakujyo.Enabled = False      '全削除トリガー制御
                BT_jikkou.Enabled = False       '実行トリガ
                Bt_sansyou.Enabled = True       '参照制御
                BT_kizFilOpen.Enabled = True    '既存オープン制御
            End If
            BT_ALLsakujyo.Enabled = False   '全削除
            BT_sakujyo.Enabled = False


            Bt_sansyou.Enabled = True  '参照ボタンＯＫ

        Catch
            FileClose()
            messe1()
        End Try
    End Sub

#End Region

#Region "メニュー動作"

    Private Sub MenuP21end_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuP21end.Click
        '終了をクリック
        Me.Close()

    End Sub
    ''' <summary>
    ''' One version dialog instance is created with Form1 and reused by every menu click.
    ''' </summary>
    Dim FR_ver As New FR_ver

    Private Sub MenuHelpVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpVersion.Click
        'バージョン情報　フォームを呼ぶ
        FR_ver.ShowDialog()


    End Sub

    Private Sub MenuHelpUsage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpUsage.Click
        ' Opens the compiled help file in the startup folder.
        Help.ShowHelp(Me, myPath & "\help.chm")
    End Sub



#End Region



    Private Sub LB_bikou_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_bikou.SelectedIndexChanged
        '該当レイヤー名他と連動する
        LB_Lay.SelectedIndex = LB_bikou.SelectedIndex
    End Sub


    ''' <summary>
    ''' Loads a P21 file's layer names. Pending mappings are cleared first after a confirmation, and
    ''' the standard list is reloaded so that standards already used in them return.
    ''' </summary>
    Private Sub kizonfileopen()
        '既存ファイルオープンボタンと既存ファイルオープンメニューで有効
        'ファイルダイアログ表示してファイル選択
        Dim i As Integer
        Dim path As String
        Dim moto As Integer

        Try
            '変換後アイテムが残っていたらメッセージ表示して動作選択
            If LB_henkanA.Items.Count > 0 Then

                Select Case MsgBox("現在の変換項目は失われます", MsgBoxStyle.OKCancel)
                    Case MsgBoxResult.Ok
                        LB_henkanA.Items.Clear()
                        BT_ALLsakujyo.Enabled = False   '全削除
                        Bt_sansyou.Enabled = True      '参照ＯＫ　
                        BT_ALLtuika.Enabled = False     '全追加ＮＧ
                        sansyouList()
                    Case MsgBoxResult.Cancel
                        Exit Sub
                End Select
            End If
            ' An empty FileName ends the load without clearing the current layer list.
            OpenFileDialog1.ShowDialog()
            If OpenFileDialog1.FileName = "" Then Exit Sub

            getfile = OpenFileDialog1.FileName
            '既存ファイルオープン　
            moto = FreeFile()
            FileOpen(moto, getfile, OpenMode.Input)
            LayerNameList.Items.Clear()     '移せたらリストをクリア

            Dim recbuff As String
            Dim counter As Integer
            While EOF(moto) <> True
                ' counter is the 1-based line number passed to searchstring.
                counter = counter + 1
                recbuff = LineInput(moto)
                '文字検査　PRESENTATION_LAYER_ASSIGNMENT文字列検索
                If searchstring(recbuff, counter) Then
                    LayerNameList.Items.Add(layername)
                End If
            End While
            FileClose(moto)

            ' The check runs only when standards are loaded: more file layers than standards means
            ' some layers could not be mapped, so the file's list is discarded.
            If LB_Lay.Items.Count > 0 Then
                'レイヤー数大小比較　→警告メッセージ
                If LayerNameList.Items.Count > LB_Lay.Items.Count Then
                    MsgBox("現在選択している基準ではレイヤー項目が少ないので変換できません。変換元のファイルをCADでレイヤー統合するか基準の選択を変更してください。")
                    LayerNameList.Items.Clear()     '基準が多かったらリストをクリア
                    Exit Sub
                Else
                    BT_ALLtuika.Enabled = True   '基準が少なめなら全て追加ＯＫ
                End If

            End If


            'ファイル名表示
            i = getfile.LastIndexOf("\")
            path = getfile.Remove(0, i + 1)
            Lab_kizonFileName.Text = path
            Lab_kizon.Text = "現在のレイヤ名"


        Catch
            messe1()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds LB_Lay and LB_bikou from the table chosen by daibunrui and FilNo, keeping only
    ''' records whose first field equals Lay_name, then updates the selection labels.
    ''' </summary>
    Private Sub sansyouList()
        '標準分類　小分類　中分類からリストを生成
        '小分類　中分類の内容を表示　対象選択後のメッセージ表示
        '変化点：それぞれの選択変化

        Dim fileno As Integer
        Dim moto As String
        Dim keyCode As String

        Try
            ' For any daibunrui other than 1 or 2 no path is set, so FileOpen throws and messe1 is
            ' shown.
            Select Case daibunrui
                Case 1
                    moto = myPath & "\data\kokudo" & FilNo & ".csv"
                Case 2
                    moto = myPath & "\data\nougyou" & FilNo & ".csv"
            End Select

            'ファイルのオープン（読み込み）
            fileno = FreeFile()
            FileOpen(fileno, moto, OpenMode.Input)

            'リストのクリア
            LB_Lay.Items.Clear()
            LB_bikou.Items.Clear()

            '1行ずつ取り込み
            While EOF(fileno) <> True
                Input(fileno, keyCode) 'レイヤー名

                'キーと同じかチェック
                If keyCode = Lay_name Then 'レイヤー読み込み
                    '09/16中分類から基準へ変更
                    Input(fileno, keyCode)  '基準名
                    LB_Lay.Items.Add(keyCode) '各分類に登録
                    Input(fileno, keyCode) '説明
                    LB_bikou.Items.Add(keyCode)
                End If

            End While
            'ファイルクローズ
            FileClose(fileno)

            Lab_Bun.Text = Bun_name
            ' The label shows Fil_name with FilNo and Lay_name with kigou in parentheses.
            Lab_sentaku.Text = Fil_name & "(" & FilNo & ")-" & _
                               Lay_name & "(" & kigou & ")"
            '参照リストに表示　ラベル表示　ファイル名表示
            Lab_kijyun.Text = "基準レイヤ名称        (説明)"

            ' This is the same count rule as in kizonfileopen, but here the standards are
            ' discarded instead of the file's layers, since the standards are what just changed.
            If LayerNameList.Items.Count > 0 Then
                'レイヤー数大小比較　→警告メッセージ
                If LayerNameList.Items.Count > LB_Lay.Items.Count Then
                    MsgBox("現在選択している基準ではレイヤー項目が少ないので変換できません。変換元のファイルをCADでレイヤー統合するか基準の選択を変更してください。")
                    '基準が多かったら基準リストをクリア
                    LB_Lay.Items.Clear()
                    LB_bikou.Items.Clear()
                    Exit Sub
                Else
                    BT_ALLtuika.Enabled = True   '基準が少なめなら全て追加ＯＫ
                End If
            End If

        Catch
            FileClose(fileno)
            messe1()
        End Try
    End Sub
End Class
