''' <summary>
''' Drives a four-step cascading picker over CSV files in myPath. LB_KorN chooses the K or N file
''' set, then LB_Bunrui, LB_koumoku and LB_File are filled in turn. Picking a drawing looks up its
''' number and symbol and closes the form. Each step reads its file field by field and keeps the
''' field after a match, so list order follows file order. Results go to Module1 globals, and a read
''' error shows messe1.
''' </summary>
Public Class FR_LayerName

    ''分類選択時
    Private Sub LB_Bunrui_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_Bunrui.SelectedIndexChanged
        Dim word, fpath As String
        Dim fp, pn, kn As Integer

        Try


            ''csv読み込み
            kn = LB_KorN.SelectedIndex
            ' Index 0 selects the K files and 1 the N files; with no selection (-1) word stays
            ' unset, so the path ends at the folder separator.
            Select Case kn
                Case 0
                    word = "bunrui_K.csv"
                Case 1
                    word = "bunrui_N.csv"
            End Select
            fpath = myPath & "\" & word

            Bun_name = LB_Bunrui.SelectedItem

            ''ファイルオープン
            fp = FreeFile()
            FileOpen(fp, fpath, OpenMode.Input)
            '1行ずつ読込み変数へ代入
            LB_koumoku.Items.Clear()
            LB_File.Items.Clear()
            ' Input returns one comma-separated field per call, so the file is scanned as a flat
            ' stream and the field after a match becomes the item name.
            Do Until EOF(fp)
                Input(fp, word)
                ' InStr is 1-based and gives 0 when absent, so this is a substring test: a
                ' selected "AB" also matches a field "XAB".
                pn = InStr(word, LB_Bunrui.SelectedItem)
                If pn > 0 Then
                    Input(fp, word)
                    LB_koumoku.Items.Add(word)
                End If
            Loop

            ''ファイルクローズ
            FileClose(fp)


        Catch
            FileClose(fp)
            messe1()
        End Try
    End Sub
    
    ''項目選択時
    Private Sub LB_koumoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_koumoku.SelectedIndexChanged
        Dim word2, fpath As String
        Dim fp, kn As Integer


        Try


            ''csv読み込み
            kn = LB_KorN.SelectedIndex
            Select Case kn
                Case 0
                    fpath = "File_K.csv"
                Case 1
                    fpath = "File_N.csv"
            End Select

            fpath = myPath & "\" & fpath

            Fil_name = LB_koumoku.SelectedItem

            ''ファイルオープン
            fp = FreeFile()
            FileOpen(fp, fpath, OpenMode.Input)
            '1行ずつ読込み変数へ代入
            LB_File.Items.Clear()
            Do Until EOF(fp)
                Input(fp, word2)
                ' Unlike the classification step, this needs the whole field to match exactly.
                If word2 = LB_koumoku.SelectedItem Then
                    Input(fp, word2)
                    LB_File.Items.Add(word2)
                End If
            Loop

            ''ファイルクローズ
            FileClose(fp)

        Catch
            FileClose(fp)
            messe1()
        End Try

    End Sub


    ''図面名選択時
    Public Sub LB_File_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_File.SelectedIndexChanged
        Dim word, word2, fpath As String
        Dim fp, kn As Integer
        Lay_name = LB_File.SelectedItem
        Try
            ''csv読み込み

            kn = LB_KorN.SelectedIndex
            Select Case kn
                Case 0
                    fpath = "File_K.csv"
                    daibunrui = 1
                Case 1
                    fpath = "File_N.csv"
                    daibunrui = 2
            End Select
            fpath = myPath & "\" & fpath

            ''ファイルオープン
            fp = FreeFile()
            FileOpen(fp, fpath, OpenMode.Input)
            '1行ずつ読込み変数へ代入
            Do Until EOF(fp)
                ' Fields are read in runs of item, drawing name, number and symbol. For example,
                ' A, F1, 12, X with A and F1 selected gives FilNo 12 and kigou X. Scanning
                ' continues, so a later matching run overwrites earlier values.
                Input(fp, word)
                If word = LB_koumoku.SelectedItem Then

                    Input(fp, word2)
                    If word2 = LB_File.SelectedItem Then
                        Input(fp, word)
                        FilNo = word
                        Input(fp, word2)
                        kigou = word2
                    End If

                End If
            Loop

            ''ファイルクローズ
            FileClose(fp)

            ' Set only after the scan finishes without error; a failed read leaves getEND and the
            ' form open.
            getEND = 1
            Me.Close()
        Catch
            FileClose(fp)
            messe1()
        End Try
    End Sub

    Private Sub LB_KorN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LB_KorN.SelectedIndexChanged
        Dim fp, kn As Integer
        Dim word, fpath As String
        Try

            kn = LB_KorN.SelectedIndex
            Select Case kn
                Case 0
                    fpath = "taisyou_K.csv"
                Case 1
                    fpath = "taisyou_N.csv"
            End Select
            fpath = myPath & "\" & fpath

            ''ファイルオープン
            fp = FreeFile()
            FileOpen(fp, fpath, OpenMode.Input)
            '1行ずつ読込み変数へ代入
            LB_Bunrui.Items.Clear()
            Do Until EOF(fp)
                Input(fp, word)
                LB_Bunrui.Items.Add(word)

            Loop

            ''ファイルクローズ
            FileClose(fp)


            ' Clears the lower lists so no items from the previous file set remain.
            LB_koumoku.Items.Clear()
            LB_File.Items.Clear()

        Catch
            messe1()
        End Try
    End Sub

End Class
