' Holds the shared globals that the selection dialog fills with the chosen names, drawing number,
' symbol and completion flag, plus the shared error messages.
Option Strict Off
Option Explicit On
Module Module1
    Public Form1 As New Form1
    Public Bun_name As String
    Public Fil_name As String
    Public Lay_name As String
    Public FR_LayerName As FR_LayerName
    Public myPath As String


    Public FilNo As String ''追加図面番号
    Public kigou As String ''追加記号
    Public getfile As String
    ''' <summary>
    ''' Set to 1 for the K files and 2 for the N files when a drawing is picked.
    ''' </summary>
    Public daibunrui As Integer
    Public getEND As Integer

    Public Sub messe1()
        MsgBox("問題が発生しました。中止します")
    End Sub
    Public Sub messe2()
        MsgBox("変換で問題発生です")
    End Sub


    Public Sub kijyunLayer()

    End Sub


End Module
