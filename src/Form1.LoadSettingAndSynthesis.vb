' Restores the form's settings from a saved text file, synthesizes saw, triangle and rectangle
' waves from their Fourier harmonics, and ties many controls to recalculation. LoadSetting reads
' one file and maps its comma-keyed lines onto checkboxes, radio buttons and text boxes. It also
' shows an optional embedded comment in TextBox26, which the mouse handlers let the user nudge or
' hide. The shared bStartUpFlg field links the parts: LoadSetting sets it while filling controls,
' and the change handlers return early while it is set, so CalcAndDisp runs once afterwards
' instead of once per control. SuperImposeFT reads the sample count, period count and harmonic
' counts from text boxes, sums sine terms, and draws a black trace plus up to three colored
' partial-sum overlays on one shared scale.
Option Strict On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index is a file path, and an empty string opens OpenFileDialog1 instead. Cancel, a wrong
    ''' extension, a wrong header, an error and a full load all end by calling CalcAndDisp, so the
    ''' display is refreshed even when nothing was loaded.
    ''' </summary>
    Private Sub LoadSetting(ByVal Index As String)
        Dim sLine As String
        Dim sData(100) As String
        Dim sComment As String
        Dim i As Integer
        Dim filename As String
        ' Any runtime error below, including a malformed or short file, jumps to Load_Error, which
        ' reports it, restores the cursor and still redraws.
        On Error GoTo Load_Error

        If Index = "" Then
            With OpenFileDialog1
                .CheckFileExists = True
                .RestoreDirectory = True
                .Title = "データを開く"
                .Filter = "CSV(*.csv)|*.csv|INI(*.ini)|*.ini|Data(*.dat)|*.dat"
                .FilterIndex = 1

                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' LCase makes the extension test case-insensitive, so "DATA.CSV" passes. Any
                    ' other extension shows a warning and leaves without reading the file.
                    Select Case LCase(System.IO.Path.GetExtension(.FileName))
                        Case ".csv", ".dat", ".ini"
                            filename = .FileName
                        Case Else
                            MsgBox("テキストファイルを指定ください。", MsgBoxStyle.OkOnly, "注意")
                            GoTo Load_End
                    End Select
                Else
                    GoTo Load_End
                End If
                filename = .FileName
            End With
        Else
            filename = Index
        End If
        If filename = "" Then GoTo Load_End

        ' The whole file is read at once, and the parsing below consumes sLine from the front.
        sLine = My.Computer.FileSystem.ReadAllText(filename)
        ' The header is the text before the first comma. If the file has no comma at all, InStr
        ' returns 0, Mid gets a length of -1, and the error goes to Load_Error.
        sData(0) = Mid(sLine, 1, InStr(sLine, ",") - 1)
        ' A header not starting with "Wave FFT" goes to Load_End, which recalculates without
        ' changing any control.
        If Mid(sData(0), 1, 8) <> "Wave FFT" Then GoTo Load_End
        ' File line k, counting the header line as 0, ends up in sData(k) as the trimmed text
        ' after its first comma, up to the carriage return. So sData(0) gets the header line's own
        ' value, which is not used below. All 100 lines must end in CR LF. A line without a CR
        ' gives Left a length of -1, which raises an error and jumps to Load_Error.
        For i = 0 To 99
            sLine = (Mid(sLine, InStr(sLine, ",") + 1))
            sData(i) = Trim(Microsoft.VisualBasic.Left(sLine, InStr(sLine, vbCr) - 1))
            ' Cutting past the LF leaves sLine at the start of the next line. After 100 passes it
            ' holds only the text after the settings lines, where the comment markers are
            ' searched.
            sLine = (Mid(sLine, InStr(sLine, vbLf) + 1))
        Next
        ' A file without the marker leaves TextBox26 with its current text and position.
        If InStr(sLine, "#-#Comment") > 0 Then
            ' The comment starts after the first "ment#-#" and ends before the next "#-#Comm". If
            ' that closing marker is missing, Mid gets a length of -1 and the error goes to
            ' Load_Error.
            sComment = Mid(sLine, InStr(sLine, "ment#-#") + 7)
            sComment = Mid(sComment, 1, InStr(sComment, "#-#Comm") - 1)
            TextBox26.Text = sComment
            ' This is the same spot Button2 restores, so a comment hidden by double-click
            ' reappears here on the next load that carries one.
            TextBox26.Top = 280
            TextBox26.Left = 380
        End If

        ' Refresh repaints the form with the wait cursor before the UI thread is kept busy filling
        ' controls.
        Cursor = Cursors.WaitCursor
        Refresh()
        ' While this is True, the handlers that check it return early. Restoring about 80 controls
        ' therefore does not recompute the display each time; Load_End recomputes once at the end.
        bStartUpFlg = True
        ' A flag line counts only if its trimmed value is exactly "ON", and the test is
        ' case-sensitive. Any other text, including "on" or an empty value, turns the control off.
        ' For example, a fifth line "x, ON" gives sData(4) = "ON" and checks CheckBox4.
        If sData(4) = "ON" Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If
        ' Text values go in as the trimmed strings from the file, with no numeric check here.
        TextBox16.Text = sData(5)

        If sData(6) = "ON" Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If
        If sData(7) = "ON" Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        If sData(8) = "ON" Then
            CheckBox7.Checked = True
        Else
            CheckBox7.Checked = False
        End If
        If sData(9) = "ON" Then
            CheckBox6.Checked = True
        Else
            CheckBox6.Checked = False
        End If
        If sData(10) = "ON" Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If
        If sData(11) = "ON" Then
            CheckBox13.Checked = True
        Else
            CheckBox13.Checked = False
        End If
        TextBox3.Text = sData(12)
        TextBox2.Text = sData(13)
        TextBox1.Text = sData(14)
        TextBox4.Text = sData(15)

        ' Each radio button has its own line in the file, so a group is stored as one ON/OFF value
        ' per button, not as a single chosen index.
        If sData(16) = "ON" Then
            RadioButton9.Checked = True
        Else
            RadioButton9.Checked = False
        End If
        If sData(17) = "ON" Then
            RadioButton10.Checked = True
        Else
            RadioButton10.Checked = False
        End If
        If sData(18) = "ON" Then
            RadioButton11.Checked = True
        Else
            RadioButton11.Checked = False
        End If
        If sData(19) = "ON" Then
            CheckBox12.Checked = True
        Else
            CheckBox12.Checked = False
        End If

        If sData(20) = "ON" Then
            RadioButton25.Checked = True
        Else
            RadioButton25.Checked = False
        End If
        If sData(21) = "ON" Then
            RadioButton27.Checked = True
        Else
            RadioButton27.Checked = False
        End If
        If sData(22) = "ON" Then
            RadioButton23.Checked = True
        Else
            RadioButton23.Checked = False
        End If
        If sData(23) = "ON" Then
            RadioButton24.Checked = True
        Else
            RadioButton24.Checked = False
        End If
        TextBox11.Text = sData(24)
        TextBox12.Text = sData(25)
        TextBox15.Text = sData(26)
        TextBox25.Text = sData(27)

        If sData(28) = "ON" Then
            RadioButton2.Checked = True
        Else
            RadioButton2.Checked = False
        End If
        If sData(29) = "ON" Then
            RadioButton5.Checked = True
        Else
            RadioButton5.Checked = False
        End If
        If sData(30) = "ON" Then
            RadioButton6.Checked = True
        Else
            RadioButton6.Checked = False
        End If
        If sData(31) = "ON" Then
            RadioButton3.Checked = True
        Else
            RadioButton3.Checked = False
        End If

        If sData(32) = "ON" Then
            RadioButton13.Checked = True
        Else
            RadioButton13.Checked = False
        End If
        If sData(33) = "ON" Then
            RadioButton4.Checked = True
        Else
            RadioButton4.Checked = False
        End If
        If sData(34) = "ON" Then
            RadioButton7.Checked = True
        Else
            RadioButton7.Checked = False
        End If
        If sData(35) = "ON" Then
            RadioButton14.Checked = True
        Else
            RadioButton14.Checked = False
        End If

        If sData(36) = "ON" Then
            RadioButton8.Checked = True
        Else
            RadioButton8.Checked = False
        End If
        If sData(37) = "ON" Then
            RadioButton12.Checked = True
        Else
            RadioButton12.Checked = False
        End If
        If sData(38) = "ON" Then
            RadioButton1.Checked = True
        Else
            RadioButton1.Checked = False
        End If
        If sData(39) = "ON" Then
            RadioButton26.Checked = True
        Else
            RadioButton26.Checked = False
        End If

        If sData(40) = "ON" Then
            RadioButton22.Checked = True
        Else
            RadioButton22.Checked = False
        End If
        If sData(41) = "ON" Then
            RadioButton30.Checked = True
        Else
            RadioButton30.Checked = False
        End If
        If sData(42) = "ON" Then
            RadioButton31.Checked = True
        Else
            RadioButton31.Checked = False
        End If

        If sData(43) = "ON" Then
            CheckBox16.Checked = True
        Else
            CheckBox16.Checked = False
        End If
        If sData(44) = "ON" Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If
        If sData(45) = "ON" Then
            CheckBox8.Checked = True
        Else
            CheckBox8.Checked = False
        End If
        TextBox14.Text = sData(46)
        TextBox10.Text = sData(47)

        If sData(48) = "ON" Then
            CheckBox14.Checked = True
        Else
            CheckBox14.Checked = False
        End If
        If sData(49) = "ON" Then
            CheckBox17.Checked = True
        Else
            CheckBox17.Checked = False
        End If
        If sData(50) = "ON" Then
            CheckBox19.Checked = True
        Else
            CheckBox19.Checked = False
        End If
        If sData(51) = "ON" Then
            CheckBox18.Checked = True
        Else
            CheckBox18.Checked = False
        End If
        If sData(52) = "ON" Then
            CheckBox20.Checked = True
        Else
            CheckBox20.Checked = False
        End If
        TextBox21.Text = sData(53)
        TextBox17.Text = sData(54)
        TextBox19.Text = sData(55)
        TextBox18.Text = sData(56)
        TextBox20.Text = sData(57)

        If sData(58) = "ON" Then
            RadioButton16.Checked = True
        Else
            RadioButton16.Checked = False
        End If
        If sData(59) = "ON" Then
            RadioButton18.Checked = True
        Else
            RadioButton18.Checked = False
        End If
        If sData(60) = "ON" Then
            RadioButton19.Checked = True
        Else
            RadioButton19.Checked = False
        End If
        If sData(61) = "ON" Then
            RadioButton20.Checked = True
        Else
            RadioButton20.Checked = False
        End If
        If sData(62) = "ON" Then
            RadioButton21.Checked = True
        Else
            RadioButton21.Checked = False
        End If

        If sData(63) = "ON" Then
            RadioButton15.Checked = True
        Else
            RadioButton15.Checked = False
        End If
        If sData(64) = "ON" Then
            RadioButton17.Checked = True
        Else
            RadioButton17.Checked = False
        End If

        If sData(65) = "ON" Then
            CheckBox9.Checked = True
        Else
            CheckBox9.Checked = False
        End If
        If sData(66) = "ON" Then
            CheckBox10.Checked = True
        Else
            CheckBox10.Checked = False
        End If
        TextBox7.Text = sData(67)

        If sData(68) = "ON" Then
            RadioButton28.Checked = True
        Else
            RadioButton28.Checked = False
        End If
        If sData(69) = "ON" Then
            RadioButton35.Checked = True
        Else
            RadioButton35.Checked = False
        End If

        If sData(70) = "ON" Then
            RadioButton29.Checked = True
        Else
            RadioButton29.Checked = False
        End If
        If sData(71) = "ON" Then
            RadioButton36.Checked = True
        Else
            RadioButton36.Checked = False
        End If

        If sData(72) = "ON" Then
            CheckBox15.Checked = True
        Else
            CheckBox15.Checked = False
        End If
        If sData(73) = "ON" Then
            CheckBox11.Checked = True
        Else
            CheckBox11.Checked = False
        End If

        TextBox24.Text = sData(74)
        TextBox13.Text = sData(75)
        TextBox22.Text = sData(76)
        TextBox23.Text = sData(77)
        TextBox8.Text = sData(78)
        TextBox9.Text = sData(79)

        If sData(80) = "ON" Then
            RadioButton37.Checked = True
        Else
            RadioButton37.Checked = False
        End If
        If sData(81) = "ON" Then
            CheckBox21.Checked = True
        Else
            CheckBox21.Checked = False
        End If
        ' The flag is cleared before the last four controls, sData(82) and then sData(1) to
        ' sData(3), so their CheckedChanged handlers run normally. RadioButton42's handler, for
        ' one, recalculates at once when it becomes checked.
        bStartUpFlg = False

        If sData(82) = "ON" Then
            RadioButton42.Checked = True
        Else
            RadioButton42.Checked = False
        End If

        ' sData(1) to sData(3) come from the first three settings lines but are applied last,
        ' after every other control is already restored.
        If sData(1) = "ON" Then
            RadioButton34.Checked = True
        Else
            RadioButton34.Checked = False
        End If

        If sData(2) = "ON" Then
            RadioButton33.Checked = True
        Else
            RadioButton33.Checked = False
        End If
        If sData(3) = "ON" Then
            RadioButton32.Checked = True
        Else
            RadioButton32.Checked = False
        End If

' Load_End is reached by falling through after a full load and by GoTo from cancel, a bad
' extension or a bad header. Clearing the flag here lets later user edits recalculate again.
Load_End:
        bStartUpFlg = False
        CalcAndDisp()
        Cursor = Cursors.Default
        Exit Sub

        'エラー処理
Load_Error:
        ' The message puts the error number and source on one line and the description on the
        ' next.
        If Err.Number <> 0 Then
            Dim s As String = _
                "Error # " & Str(Err.Number) & " was generated by " _
                & Err.Source & vbCrLf & Err.Description

            MsgBox(s, MsgBoxStyle.Information, "Error")
        End If
        Cursor = Cursors.Default
        CalcAndDisp()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Menu command that loads with an empty path, so LoadSetting asks for the file through the
    ''' dialog.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        LoadSetting("")
    End Sub

    ''' <summary>
    ''' Only the transition to checked redraws, so the event for RadioButton37 being unchecked does
    ''' no work.
    ''' </summary>
    Private Sub RadioButton37_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton37.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If RadioButton37.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    ''' <summary>
    ''' CheckBox21 recalculates on both checking and unchecking.
    ''' </summary>
    Private Sub CheckBox21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox21.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' A click within 60 pixels of an edge moves the comment box toward that edge by twice the
    ''' click's distance from it. A click 10 pixels from the left edge moves it 20 pixels left. A
    ''' corner click moves it on both axes. On a box narrower than 120 pixels, both horizontal tests
    ''' can apply and partly or fully cancel: at width 100 and X = 50 the box moves 100 left and 100
    ''' right.
    ''' </summary>
    Private Sub TextBox26_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox26.MouseClick
        If e.X < 60 Then
            TextBox26.Left -= 2 * e.X
        End If
        If e.X > TextBox26.Width - 60 Then
            TextBox26.Left += 2 * (TextBox26.Width - e.X)
        End If
        If e.Y < 60 Then
            TextBox26.Top -= 2 * e.Y
        End If
        If e.Y > TextBox26.Height - 60 Then
            TextBox26.Top += 2 * (TextBox26.Height - e.Y)
        End If
    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation, the box is hidden by moving it to Top -1000 rather than
    ''' changing Visible. Button2, or the next load with a comment, puts it back at 280, 380.
    ''' </summary>
    Private Sub TextBox26_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox26.MouseDoubleClick
        Dim r As MsgBoxResult
        r = MsgBox("コメントを閉めますか？", MsgBoxStyle.YesNo, "確認")
        If r = vbYes Then
            TextBox26.Top = -1000
        End If
    End Sub

    Private Sub TextBox26_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox26.TextChanged

    End Sub


    ''' <summary>
    ''' Puts the comment box back at its load position. It is editable only when isDebug is True;
    ''' otherwise it is disabled and only shows the text.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox26.Top = 280
        TextBox26.Left = 380
        If isDebug = True Then
            TextBox26.Enabled = True
        Else
            TextBox26.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' CheckBox22 redraws in either state.
    ''' </summary>
    Private Sub CheckBox22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox22.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Runs on both checked and unchecked, and redraws either way. When checked, RadioButton33 is
    ''' cleared, groups 1 to 5 are disabled, GroupBox6 follows the form's own Enabled state, and
    ''' fixed values go into TextBox3 and TextBox4.
    ''' </summary>
    Private Sub RadioButton38_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton38.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If RadioButton38.Checked = True Then
            RadioButton33.Checked = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox4.Enabled = False
            GroupBox5.Enabled = False
            GroupBox6.Enabled = Me.Enabled
            ' When SuperImposeFT reads these, they give 2^13 = 8192 samples per period over 3
            ' periods, which is 24576 samples, and must still pass its maxdata check.
            TextBox3.Text = "13"
            TextBox4.Text = "3"
        Else
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            GroupBox4.Enabled = False
            GroupBox5.Enabled = False
            GroupBox6.Enabled = False
            FormSizePosAdjust(150)
        End If
        CalcAndDisp()
    End Sub
    ''' <summary>
    ''' Reads TextBox27 either as "1/n" or as a decimal turned into n = CInt(1/value), so "0.25"
    ''' gives 4 and "1/8" gives 8. Empty or non-numeric text, or a value such as "3" where 1/3
    ''' rounds to 0, leaves n at 0. The arrow keys change n by 1 and the page keys by 10. The text
    ''' becomes "1/n", or "0" when n is 0, so "1/8" with PageDown becomes "1/-2".
    ''' </summary>
    Private Sub TextBox27_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim temp As String
        Dim denominator As Integer
        temp = Trim(TextBox27.Text)
        If InStr(temp, "/") > 0 Then
            denominator = CInt(Val(Mid(temp, InStr(temp, "/") + 1)))
        ElseIf IsNumeric(temp) And Val(temp) <> 0 Then
            denominator = CInt(1 / Val(temp))
        End If
        If e.KeyCode = Keys.PageUp Then
            denominator = denominator + 10
        ElseIf e.KeyCode = Keys.Up Then
            denominator = denominator + 1
        ElseIf e.KeyCode = Keys.PageDown Then
            denominator = denominator - 10
        ElseIf e.KeyCode = Keys.Down Then
            denominator = denominator - 1
        End If
        If denominator <> 0 Then
            TextBox27.Text = "1/" & Format(denominator, "0")
        Else
            TextBox27.Text = "0"
        End If
    End Sub


    ''' <summary>
    ''' Parses the text the same way as the key handler. Each wheel notch (Delta 120) changes n by
    ''' 1, and CInt rounds partial steps to even: a Delta of 60 on "1/8" gives 8.5, which becomes 8.
    ''' </summary>
    Private Sub TextBox27_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim temp As String
        Dim denominator As Integer
        temp = Trim(TextBox27.Text)
        If InStr(temp, "/") > 0 Then
            denominator = CInt(Val(Mid(temp, InStr(temp, "/") + 1)))
        ElseIf IsNumeric(temp) And Val(temp) <> 0 Then
            denominator = CInt(1 / Val(temp))
        End If
        denominator = CInt(denominator + e.Delta / 120)
        If denominator <> 0 Then
            TextBox27.Text = "1/" & Format(denominator, "0")
        Else
            TextBox27.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' TextBox27 to TextBox29 hold the harmonic counts for the blue, orange and green overlays in
    ''' SuperImposeFT. An edit recalculates unless a load is in progress.
    ''' </summary>
    Private Sub TextBox27_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox27.TextChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub


    Private Sub TextBox28_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox29_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox29.TextChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox30_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox31_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox32_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox33_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox34_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox35_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox36_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox37_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub TextBox38_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub


    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click

    End Sub

    ''' <summary>
    ''' The type argument picks the coefficients: "SAW", "TRIANGLE" or "RECTANGLE". Any other string
    ''' leaves them all 0. The sample count per period is 2 to the power of TextBox3, and TextBox4
    ''' gives the number of periods. If their product exceeds maxdata, a warning is shown and
    ''' nothing is drawn. For example, TextBox3 = 8 and TextBox4 = 3 give 256 samples per period and
    ''' 768 samples in all.
    ''' </summary>
    Sub SuperImposeFT(ByVal type As String)
        Dim intData As Integer
        Dim arySampleData() As Double
        Dim aryData() As Double
        Dim f As Double
        Dim loop1 As Double
        Dim max As Double
        Dim min As Double
        Dim datalen As Integer
        Dim data As Double
        intData = CInt(2 ^ Val(TextBox3.Text))
        f = Val(TextBox2.Text)
        data = Val(TextBox4.Text)
        If data * intData > maxdata Then
            MsgBox("計算範囲が広すぎです。" & vbCr & "表示範囲と1周期のデータ数の積" & vbCr & "の合計を15以下にしてください。", MsgBoxStyle.OkOnly, "注意")
            Exit Sub
        End If
        datalen = CInt(intData * data)
        ' Coefficients are filled for harmonics 1 to 110; indexes 0 and 111 stay 0. CheckData
        ' keeps the harmonic counts in TextBox39 and the overlay boxes within 1 to 110.
        ReDim aryData(111)
        ' ReDim makes datalen + 1 elements. The loops fill indexes 0 to datalen - 1, so the last
        ' element stays 0.
        ReDim arySampleData(datalen)
        aryData(0) = 0

        If type = "SAW" Then
            For loop1 = 1 To 110
                ' Saw coefficients are 2/(πk) with alternating sign: a1 ≈ 0.637, a2 ≈ -0.318, a3 ≈
                ' 0.212.
                aryData(CInt(loop1)) = 2 / PI / loop1 * ((-1) ^ (loop1 - 1))
            Next
        ElseIf type = "TRIANGLE" Then
            For loop1 = 1 To 110
                If loop1 Mod 2 = 0 Then
                    aryData(CInt(loop1)) = 0
                Else
                    ' Triangle coefficients exist for odd k only, as 8/(πk²) times sin(kπ/2). The
                    ' sine alternates +1 and -1, giving a1 ≈ 2.546 and a3 ≈ -0.283.
                    aryData(CInt(loop1)) = 8 / PI / (loop1 ^ 2) * Math.Sin(loop1 * PI / 2)
                End If
            Next
        ElseIf type = "RECTANGLE" Then
            For loop1 = 1 To 110
                If loop1 Mod 2 = 0 Then
                    aryData(CInt(loop1)) = 0
                Else
                    ' Rectangle coefficients exist for odd k only, as 4/(πk): a1 ≈ 1.273, a3 ≈
                    ' 0.424.
                    aryData(CInt(loop1)) = 4 / PI * 1 / loop1
                End If
            Next
        End If

        ' Sample n is the sum of a_k·sin(2πnk/intData) for k from 1 to the count in TextBox39. So
        ' intData samples make one period of the fundamental, and harmonic k repeats k times
        ' within it. A count of 0 or an empty box skips the inner loop and leaves every sample 0.
        ' A fractional count such as 3.5 uses harmonics 1 to 3.
        For loop1 = 0 To datalen - 1
            arySampleData(CInt(loop1)) = 0
            For f = 1 To Val(TextBox39.Text)
                arySampleData(CInt(loop1)) += aryData(CInt(f)) * Math.Sin(2 * PI * (loop1) / intData * (f))
            Next
        Next
        ' The max and min from the full black trace are reused for every overlay, so the partial
        ' sums are drawn on the same vertical scale as the black trace.
        calcMaxMin(arySampleData, datalen, max, min)
        ' When max equals min, as with an unknown type whose coefficients stay 0, the picture is
        ' neither cleared nor drawn.
        If max <> min Then

            DrawDataCLEAR(PictureBox1, Color.White)
            DrawData(PictureBox1, arySampleData, 0, datalen, intData, Color.Black, max, min, "")
            ' Each overlay refills the same arySampleData buffer, so each DrawData call must come
            ' before the next refill overwrites the samples it was given.
            If CheckBox23.Checked = True Then
                For loop1 = 0 To datalen - 1
                    arySampleData(CInt(loop1)) = 0
                    For f = 1 To Val(TextBox27.Text)
                        arySampleData(CInt(loop1)) += aryData(CInt(f)) * Math.Sin(2 * PI * (loop1) / intData * (f))
                    Next
                Next
                DrawData(PictureBox1, arySampleData, 0, datalen, intData, Color.Blue, max, min, "")
            End If
            If CheckBox24.Checked = True Then
                For loop1 = 0 To datalen - 1
                    arySampleData(CInt(loop1)) = 0
                    For f = 1 To Val(TextBox28.Text)
                        arySampleData(CInt(loop1)) += aryData(CInt(f)) * Math.Sin(2 * PI * (loop1) / intData * (f))
                    Next
                Next
                DrawData(PictureBox1, arySampleData, 0, datalen, intData, Color.Orange, max, min, "")
            End If
            If CheckBox25.Checked = True Then
                For loop1 = 0 To datalen - 1
                    arySampleData(CInt(loop1)) = 0
                    For f = 1 To Val(TextBox29.Text)
                        arySampleData(CInt(loop1)) += aryData(CInt(f)) * Math.Sin(2 * PI * (loop1) / intData * (f))
                    Next
                Next
                DrawData(PictureBox1, arySampleData, 0, datalen, CInt(intData / 4), Color.Green, max, min, "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' RadioButton39 and RadioButton41 redraw on both checking and unchecking.
    ''' </summary>
    Private Sub RadioButton39_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton39.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    Private Sub RadioButton41_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton41.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()

    End Sub

    ''' <summary>
    ''' Redraws only on becoming checked. LoadSetting clears the flag before setting this button, so
    ''' this handler can fire during a load.
    ''' </summary>
    Private Sub RadioButton42_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton42.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If RadioButton42.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    ' 凹 and 2分散 redraw only while the delay view (RadioButton32) is shown, as 矩形 and 二項分布 do.
    Private Sub RadioButton43_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton43.CheckedChanged, RadioButton36.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        If RadioButton32.Checked = True Then
            CalcAndDisp()
        End If
    End Sub

    ' △ (RadioButton40), the harmonic count (TextBox39), 追加 (CheckBox23-25), 微分 (26), Nom (27),
    ' P2 (28) and ラベル (13) recalculate.
    Private Sub Recalc_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton40.CheckedChanged, _
            TextBox39.TextChanged, CheckBox23.CheckedChanged, CheckBox24.CheckedChanged, CheckBox25.CheckedChanged, _
            CheckBox26.CheckedChanged, CheckBox27.CheckedChanged, CheckBox28.CheckedChanged, CheckBox13.CheckedChanged
        If bStartUpFlg = True Then
            Exit Sub
        End If
        CalcAndDisp()
    End Sub

    ' The harmonic counts step by 1 per wheel notch, within the 1 to 110 harmonics that SuperImposeFT fills.
    Private Sub Harmonics_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox27.MouseWheel, _
            TextBox28.MouseWheel, TextBox29.MouseWheel, TextBox39.MouseWheel
        Dim box As TextBox = DirectCast(sender, TextBox)
        ' Fix truncates toward zero after adding the notches. "12" with one notch up (Delta 120)
        ' becomes 13, and "5.7" becomes 6. "2" with two notches down becomes 0 and is raised to 1,
        ' and an empty box counts as 0, so one notch up gives 1.
        Dim dTemp As Double = Fix(Val(box.Text) + e.Delta / 120)
        If dTemp < 1 Then dTemp = 1
        If dTemp > 110 Then dTemp = 110
        ' Str puts a leading space before non-negative numbers, and Trim removes it. Setting the
        ' text fires the box's TextChanged handler, which recalculates.
        box.Text = Trim(Str(dTemp))
    End Sub

    ''' <summary>
    ''' Toggles the menu item's check state and redraws. Unlike the control handlers, it does not
    ''' look at bStartUpFlg.
    ''' </summary>
    Private Sub 線黒色ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 線黒色ToolStripMenuItem.Click
        線黒色ToolStripMenuItem.Checked = Not 線黒色ToolStripMenuItem.Checked
        CalcAndDisp()
    End Sub

    Private Sub ヘルプHToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプHToolStripMenuItem.Click
    End Sub

End Class
