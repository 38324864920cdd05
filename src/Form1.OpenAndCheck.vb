' Reads a saved result file back into the form, then validates the numeric boxes and redraws the
' graphs from them. ResultDataOpen reads the whole file as one string and checks its leading tag
' against Index. It copies 32 header values into the option buttons and TextBox1–3, then fills
' either the FFT array or a window of the XX array. CalcAndDisp draws only when CheckData passes,
' so every redraw path, including the three option-button handlers and the load error path, goes
' through that range check.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ResultDataOpen(ByVal Index As String)
        Dim sDataFile As String
        Dim sDataLine As String
        Dim A As String
        Dim wData(100) As String
        Dim iFileDataLength As Integer
        Dim iStart As Integer
        Dim iEnd As Integer

        Dim type As String = "STD"

        ' Any runtime error jumps to Parts_Error, including those raised by Mid or Left when InStr
        ' finds no comma or carriage return and returns 0, making the length -1.
        On Error GoTo Parts_Error

        Me.OpenFileDialog1.CheckFileExists = True   '存在するパスとファイル名が
        'ダイアログボックスを閉じる前に指定されたかどうかを確認します
        Me.OpenFileDialog1.RestoreDirectory = True  '最後に開いていたフォルダが復元される
        Me.OpenFileDialog1.Title = "データを開く"
        Me.OpenFileDialog1.Filter = _
            "CSV(*.csv)|*.csv|Data(*.dat)|*.dat"
        Me.OpenFileDialog1.FilterIndex = 1
        ' LCase makes the extension test case-insensitive, so "DATA.CSV" is accepted as well as
        ' "data.csv".
        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            '拡張子が".csv"か".dat"であるか確認する
            If LCase(System.IO.Path.GetExtension( _
                    Me.OpenFileDialog1.FileName)) = ".csv" Or _
                    LCase(System.IO.Path.GetExtension( _
                    Me.OpenFileDialog1.FileName)) = ".dat" Then
                sDataFile = Me.OpenFileDialog1.FileName
            Else
                'テキストファイル以外の時は、メッセージを表示する
                MsgBox("テキストファイルを指定ください。", MsgBoxStyle.OkOnly, "注意")
                GoTo Parts_End
            End If
        Else
            GoTo Parts_End
        End If
        sDataFile = Me.OpenFileDialog1.FileName

        If sDataFile = "" Then
            GoTo Parts_End
        End If

        ' The whole file is held in sDataLine, and every later read cuts a prefix off it, so the
        ' order of the cuts below decides which line each value comes from.
        sDataLine = My.Computer.FileSystem.ReadAllText(sDataFile)

        ' The tag is the first line's text before its first comma; only its first three characters
        ' are compared, so "FFT" or "FFTdata" both count as FFT files.
        wData(0) = Mid(sDataLine, 1, InStr(sDataLine, ",") - 1)
        ' An FFT file opened for anything but "FFT" is refused outright, while an "Org" file
        ' opened for another Index may still be read as plain numbers. Any other tag ends the load
        ' silently.
        If Mid(wData(0), 1, 3) = "FFT" Then     'FFTデータの場合
            If Index <> "FFT" Then
                MessageBox.Show("ファイルのタイプが異なります。", "注意", MessageBoxButtons.OK)
                Exit Sub
            End If
        ElseIf Mid(wData(0), 1, 3) = "Org" Then 'オリジナルデータの場合
            If Index <> "ORG" Then
                If MessageBox.Show("ファイルのタイプが異なります。" & vbCr & _
                                    "単純CSVファイルとして読み込みますか？", "注意", _
                                    MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                    GoTo Parts_End
                Else
                    type = "SIMPLE_CSV"
                End If
            End If
        Else
            GoTo Parts_End
        End If

        If type <> "SIMPLE_CSV" Then    '初期テータを読み込む
            ' Each pass drops everything through the next comma and keeps the rest of that line up
            ' to vbCr. wData(k) is therefore the value after the first comma on line k+1. For
            ' "Mode,Saw" plus vbCrLf, "Saw" is stored, and the leftover line feed is discarded by
            ' the next comma cut.
            For iFileDataLength = 0 To 31
                'ファイルから、1行データを読み込む
                sDataLine = Mid(sDataLine, InStr(sDataLine, ",") + 1)
                wData(iFileDataLength) = Strings.Left(sDataLine, InStr(sDataLine, vbCr) - 1)
                sDataLine = Mid(sDataLine, InStr(sDataLine, vbCr) + 1)
            Next iFileDataLength

            '画面をWaitカーソルにする
            Cursor = Cursors.WaitCursor
            ' Repaints at once so the wait cursor appears before the long parse.
            Refresh()

            ' The stored mode and the three sizes are restored only while RadioButton22 is
            ' unchecked. wData(2) selects whichever button's caption matches it exactly.
            If RadioButton22.Checked = False Then
                If RadioButton1.Text = wData(2) Then
                    RadioButton1.Checked = True
                End If
                If RadioButton2.Text = wData(2) Then
                    RadioButton2.Checked = True
                End If
                If RadioButton3.Text = wData(2) Then
                    RadioButton3.Checked = True
                End If
                If RadioButton4.Text = wData(2) Then
                    RadioButton4.Checked = True
                End If
                If RadioButton5.Text = wData(2) Then
                    RadioButton5.Checked = True
                End If
                If RadioButton6.Text = wData(2) Then
                    RadioButton6.Checked = True
                End If
                If RadioButton7.Text = wData(2) Then
                    RadioButton7.Checked = True
                End If
                If RadioButton8.Text = wData(2) Then
                    RadioButton8.Checked = True
                End If
                If RadioButton12.Text = wData(2) Then
                    RadioButton12.Checked = True
                End If
                If RadioButton13.Text = wData(2) Then
                    RadioButton13.Checked = True
                End If
                If RadioButton14.Text = wData(2) Then
                    RadioButton14.Checked = True
                End If
                If RadioButton22.Text = wData(2) Then
                    RadioButton22.Checked = True
                End If

                '表示データ
                TextBox3.Text = wData(3)
                TextBox2.Text = wData(4)
                TextBox1.Text = wData(5)
            End If

            If Index = "FFT" Then

                ' This consumes one more line after the header without using it, so the sample
                ' values start on the line that follows.
                sDataLine = Mid(sDataLine, InStr(sDataLine, ",") + 1)
                A = Strings.Left(sDataLine, InStr(sDataLine, vbCr) - 1)
                ' The FFT count is 2^TextBox1 × TextBox4. For TextBox1 = 10 and TextBox4 = 2,
                ' iEnd1 is 2047 and 2048 values are read into FFT(0..2047).
                Dim iEnd1 As Integer = CInt(2 ^ Val(TextBox1.Text) * Val(TextBox4.Text) - 1)
                For iFileDataLength = 0 To iEnd1
                    'ファイルから、1行データを読み込む
                    sDataLine = Mid(sDataLine, InStr(sDataLine, ",") + 1)
                    A = Strings.Left(sDataLine, InStr(sDataLine, vbCr) - 1)
                    FFT(iFileDataLength) = Val(A)
                Next iFileDataLength
            Else
                'XXの開始ポインタ
                iStart = CInt(2 ^ Val(TextBox3.Text) * _
                              (2 ^ Val(TextBox1.Text) - Val(TextBox2.Text)) / 2)

                'XXの終了ポインタ
                iEnd = CInt(2 ^ Val(TextBox3.Text) * Val(TextBox2.Text))

                ' As in the FFT branch, one line is skipped before the samples. The values then
                ' fill XX(iStart) onward, one per line, each taken after its line's first comma.
                sDataLine = Mid(sDataLine, InStr(sDataLine, ",") + 1)
                A = Strings.Left(sDataLine, InStr(sDataLine, vbCr) - 1)
                ' For TextBox3 = 2, TextBox1 = 4 and TextBox2 = 2, iStart = 4 × (16 − 2) / 2 = 28
                ' and iEnd = 8, so XX(28..35) are filled. iEnd is a count, not the last index.
                For iFileDataLength = iStart To iStart + iEnd - 1
                    sDataLine = Mid(sDataLine, InStr(sDataLine, ",") + 1)
                    A = Strings.Left(sDataLine, InStr(sDataLine, vbCr) - 1)
                    XX(iFileDataLength) = Val(A)
                Next iFileDataLength
            End If

        Else
            ' The same range as above, from the boxes as they stand, one value a line.
            iStart = CInt(2 ^ Val(TextBox3.Text) * (2 ^ Val(TextBox1.Text) - Val(TextBox2.Text)) / 2)
            iEnd = CInt(2 ^ Val(TextBox3.Text) * Val(TextBox2.Text))
            For iFileDataLength = iStart To iStart + iEnd - 1
                ' Here each whole line is read from the start of the text, and Val keeps only its
                ' leading number, so "1.5,2" gives 1.5 and text that does not start with a number
                ' gives 0.
                A = Strings.Left(sDataLine, InStr(sDataLine, vbCr) - 1)
                XX(iFileDataLength) = Val(A)
                sDataLine = Mid(sDataLine, InStr(sDataLine, vbCr) + 1)
            Next iFileDataLength
        End If

' Cancel, a wrong extension, an unknown tag and a completed load all land here, where the wait
' cursor is cleared.
Parts_End:
        Cursor = Cursors.Default

        Exit Sub
Parts_Error:
        ' Shows the error's number, source and description, restores the cursor and redraws from
        ' whatever the boxes hold after the partial load.
        If Err.Number <> 0 Then
            sDataLine = "Error # " & Str(Err.Number) & _
                " was generated by " & Err.Source & vbCrLf & Err.Description
            MsgBox(sDataLine, MsgBoxStyle.Information, "Error")
        End If
        Cursor = Cursors.Default

        Call CalcAndDisp()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes "ORG", the same tag that ResultDataOpen compares Index with.
        Call ResultDataSave("ORG")
    End Sub

    Private Sub RadioButton13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton13.CheckedChanged
        ' While bStartUpFlg is set, such as during start-up, changes are ignored. CheckedChanged
        ' fires on both the button being cleared and the one being set, so acting only on Checked
        ' = True redraws once per switch.
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If RadioButton13.Checked = True Then
            Call CalcAndDisp()
        End If
    End Sub

    Private Sub RadioButton12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton12.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If RadioButton12.Checked = True Then
            Call CalcAndDisp()
        End If
    End Sub

    Private Sub RadioButton14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton14.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If RadioButton14.Checked = True Then
            Call CalcAndDisp()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' This starts the calculator and keeps the process in Process1. Its ID is appended to the
        ' form title in hexadecimal, so ID 4660 adds " Calc ID=1234".
        Process1 = System.Diagnostics.Process.Start("Calc.exe")
        Text = Text & String.Format(" Calc ID={0:X}", Process1.Id)

    End Sub

    ''' <summary>
    ''' Returns "No error" when every numeric box that the calculations read holds a number within
    ''' the range that its KeyUp, MouseWheel or TextChanged handler clamps it to; otherwise a short
    ''' message naming the first box that doesn't.
    ''' </summary>
    Function CheckData() As String
        ' Boxes, Lo and Hi are parallel arrays of 29 entries each, so adding a box means adding
        ' its bounds at the same position in all three.
        Dim Boxes() As TextBox = {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, _
            TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13, TextBox14, TextBox15, TextBox16, _
            TextBox17, TextBox18, TextBox19, TextBox20, TextBox21, TextBox22, TextBox23, TextBox24, TextBox25, _
            TextBox27, TextBox28, TextBox29, TextBox39}
        ' TextBox15 starts at "0" in the designer, below its clamp of 0.01, so 0 is let through.
        Dim Lo() As Double = {2, 0.1, 2, 1, 0.01, -1, 0, 0.01, 0.01, -40, 0, -100, 0.05, -10, 0, 1, _
            0.05, 0.05, 0.05, 0.05, 0.05, 0.05, 0.05, 0.01, -1, 1, 1, 1, 1}
        ' Fac, a field, caps both TextBox2 and TextBox4.
        Dim Hi() As Double = {16, Fac, 16, Fac, 20, 1, 100, 10, 100, 20, 10, 100, 20, 10, 20, 16, _
            999, 999, 999, 999, 999, 999, 999, 999, 1, 110, 110, 110, 110}
        ' TryParse with the invariant culture accepts "0.5" or "1e-2" but rejects "0,5" and
        ' blanks, which is stricter than the Val used elsewhere.
        Dim i As Integer, d As Double
        For i = 0 To Boxes.Length - 1
            ' TextBox4 shows harmonics up to the top of the spectrum, 2^TextBox3 / 2 in units of fo;
            ' TextBox3 is checked before it.
            If Boxes(i) Is TextBox4 Then Hi(i) = Math.Min(Fac, 2 ^ Val(TextBox3.Text) / 2)
            ' TextBox1 and TextBox3 are exponents of 2: calcFFT needs whole ones.
            If Not Double.TryParse(Boxes(i).Text, Globalization.NumberStyles.Float, _
                    Globalization.CultureInfo.InvariantCulture, d) OrElse d < Lo(i) OrElse d > Hi(i) OrElse _
                    (Boxes(i) Is TextBox1 OrElse Boxes(i) Is TextBox3) AndAlso d <> Math.Floor(d) Then
                ' For TextBox1 holding 20, this returns "TextBox1は2～16の数値にしてください。"
                Return Boxes(i).Name & "は" & Lo(i) & "～" & Hi(i) & "の数値にしてください。"
            End If
        Next
        Return "No error"
    End Function

    Public Sub CalcAndDisp()

        ' When any box fails the check, nothing is drawn and the message is discarded.
        If CheckData() = "No error" Then
            ' In superimpose mode each checked shape button draws its own overlay, so more than
            ' one shape call may run.
            If RadioButton38.Checked = True Then
                '重ねあわせ表示の時
                If RadioButton39.Checked = True Then
                    Call SuperImposeFT("SAW")
                End If
                If RadioButton40.Checked = True Then
                    Call SuperImposeFT("TRIANGLE")
                End If
                If RadioButton41.Checked = True Then
                    Call SuperImposeFT("RECTANGLE")
                End If
            Else
                ' The arrangement type only reorders the four picture boxes passed to
                ' CalcAndWrite. Types 1 and 2 pass the same order, and a value outside 0–4 draws
                ' nothing.
                If WindowGraphArrangeType = 0 Then
                    CalcAndWrite(PictureBox1, PictureBox2, PictureBox3, PictureBox4)
                ElseIf WindowGraphArrangeType = 1 Then
                    CalcAndWrite(PictureBox1, PictureBox3, PictureBox2, PictureBox4)
                ElseIf WindowGraphArrangeType = 2 Then
                    CalcAndWrite(PictureBox1, PictureBox3, PictureBox2, PictureBox4)
                ElseIf WindowGraphArrangeType = 3 Then
                    CalcAndWrite(PictureBox1, PictureBox4, PictureBox2, PictureBox3)
                ElseIf WindowGraphArrangeType = 4 Then
                    CalcAndWrite(PictureBox1, PictureBox3, PictureBox4, PictureBox2)
                End If
            End If
        End If
    End Sub
End Class
