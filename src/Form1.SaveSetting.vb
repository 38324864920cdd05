' Handles edits to several numeric text boxes, check boxes and one radio button on the main form,
' and writes the form's settings to a text file. Each TextChanged or CheckedChanged handler here
' does nothing while bStartUpFlg is set, and otherwise calls CalcAndDisp, so an accepted change
' recomputes the display. The KeyUp and MouseWheel handlers only step and clamp a box's Text. The
' recalculation comes from the TextChanged event that each of those assignments raises.
' SaveSetting reads the current control states and values into one string of key=,value lines and
' writes it to a path that the caller gives or that the user picks in a save dialog.
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub CheckBox20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox20.CheckedChanged
        ' Changes made while bStartUpFlg is set are ignored, so setting up many controls at
        ' startup does not run CalcAndDisp once per control.
        If bStartUpFlg Then Exit Sub '起動時は計算せず
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Up/Down step the value by 0.1 and PageUp/PageDown by 1, then the value is clamped to
    ''' 0.05..999. Other keys change nothing but still reach the clamp. Val reads an empty box or
    ''' letters as 0, so typing a lone "0" is replaced with 0.05 as soon as that key is released.
    ''' </summary>
    Private Sub TextBox21_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox21.KeyUp
        If (e.KeyCode = Keys.Up) Then '長押しが出来ないので
            ' Val reads the leading number and ignores spaces. Str puts a space before a
            ' non-negative result, so 2 plus 0.1 is stored as " 2.1", which Val reads back as 2.1.
            TextBox21.Text = Str(0.1 + Val(TextBox21.Text))
        ElseIf (e.KeyCode = Keys.PageUp) Then
            TextBox21.Text = Str(1 + Val(TextBox21.Text))
        ElseIf (e.KeyCode = Keys.Down) Then
            TextBox21.Text = Str(-0.1 + Val(TextBox21.Text))
        ElseIf (e.KeyCode = Keys.PageDown) Then
            TextBox21.Text = Str(-1 + Val(TextBox21.Text))
        End If
        If Val(TextBox21.Text) < 0.05 Then
            ' Every Text assignment raises TextChanged. When a limit applies, CalcAndDisp runs
            ' once with the out-of-range value from the step and again with the limit.
            TextBox21.Text = "0.05"
        End If
        If Val(TextBox21.Text) > 999 Then
            TextBox21.Text = "999"
        End If
    End Sub
    ''' <summary>
    ''' A standard wheel notch reports a Delta of 120, and 120/2400 = 0.05, so one notch moves the
    ''' value by 0.05 before the same 0.05..999 clamp as KeyUp. Unlike TextBox25, the result is not
    ''' snapped to a grid, so 0.12 becomes 0.17 after one notch up.
    ''' </summary>
    Private Sub TextBox21_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox21.MouseWheel
        TextBox21.Text = Str(Val(TextBox21.Text) + e.Delta / 2400)
        If Val(TextBox21.Text) < 0.05 Then
            TextBox21.Text = "0.05"
        End If
        If Val(TextBox21.Text) > 999 Then
            TextBox21.Text = "999"
        End If
    End Sub
    ''' <summary>
    ''' Fires for typed edits and also for every Text assignment made by the KeyUp and MouseWheel
    ''' handlers above.
    ''' </summary>
    Private Sub TextBox21_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox21.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' CheckBox14 is the box saved as the RC setting. Toggling it recomputes unless startup is in
    ''' progress.
    ''' </summary>
    Private Sub CheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub
    ''' <summary>
    ''' Same steps and 0.05..999 limits as TextBox21. SaveSetting writes this value under
    ''' 先頭Gaussλo*.
    ''' </summary>
    Private Sub TextBox22_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox22.KeyUp
        If (e.KeyCode = Keys.Up) Then '長押しが出来ないので
            TextBox22.Text = Str(0.1 + Val(TextBox22.Text))
        ElseIf (e.KeyCode = Keys.PageUp) Then
            TextBox22.Text = Str(1 + Val(TextBox22.Text))
        ElseIf (e.KeyCode = Keys.Down) Then
            TextBox22.Text = Str(-0.1 + Val(TextBox22.Text))
        ElseIf (e.KeyCode = Keys.PageDown) Then
            TextBox22.Text = Str(-1 + Val(TextBox22.Text))
        End If
        If Val(TextBox22.Text) < 0.05 Then
            TextBox22.Text = "0.05"
        End If
        If Val(TextBox22.Text) > 999 Then
            TextBox22.Text = "999"
        End If
    End Sub
    ''' <summary>
    ''' As for TextBox21, one 120-delta notch adds 0.05 and the result is clamped to 0.05..999.
    ''' </summary>
    Private Sub TextBox22_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox22.MouseWheel
        TextBox22.Text = Str(Val(TextBox22.Text) + e.Delta / 2400)
        If Val(TextBox22.Text) < 0.05 Then
            TextBox22.Text = "0.05"
        End If
        If Val(TextBox22.Text) > 999 Then
            TextBox22.Text = "999"
        End If
    End Sub
    Private Sub TextBox22_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox22.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Same steps and limits as TextBox21. SaveSetting writes this value under 後方Gaussλo*.
    ''' </summary>
    Private Sub TextBox23_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox23.KeyUp
        If (e.KeyCode = Keys.Up) Then '長押しが出来ないので
            TextBox23.Text = Str(0.1 + Val(TextBox23.Text))
        ElseIf (e.KeyCode = Keys.PageUp) Then
            TextBox23.Text = Str(1 + Val(TextBox23.Text))
        ElseIf (e.KeyCode = Keys.Down) Then
            TextBox23.Text = Str(-0.1 + Val(TextBox23.Text))
        ElseIf (e.KeyCode = Keys.PageDown) Then
            TextBox23.Text = Str(-1 + Val(TextBox23.Text))
        End If
        If Val(TextBox23.Text) < 0.05 Then
            TextBox23.Text = "0.05"
        End If
        If Val(TextBox23.Text) > 999 Then
            TextBox23.Text = "999"
        End If
    End Sub
    ''' <summary>
    ''' Same wheel step of 0.05 per notch and the same clamp as TextBox21.
    ''' </summary>
    Private Sub TextBox23_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox23.MouseWheel
        TextBox23.Text = Str(Val(TextBox23.Text) + e.Delta / 2400)
        If Val(TextBox23.Text) < 0.05 Then
            TextBox23.Text = "0.05"
        End If
        If Val(TextBox23.Text) > 999 Then
            TextBox23.Text = "999"
        End If
    End Sub
    Private Sub TextBox23_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox23.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Uses finer steps than the boxes above: Up/Down move by 0.01, PageUp/PageDown by 1, and the
    ''' floor is 0.01 instead of 0.05. For example, 0.01 with Down gives 0, which the lower check
    ''' lifts back to 0.01. SaveSetting writes this value under 感度.
    ''' </summary>
    Private Sub TextBox24_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox24.KeyUp
        If (e.KeyCode = Keys.Up) Then '長押しが出来ないので
            TextBox24.Text = Str(0.01 + Val(TextBox24.Text))
        ElseIf (e.KeyCode = Keys.PageUp) Then
            TextBox24.Text = Str(1 + Val(TextBox24.Text))
        ElseIf (e.KeyCode = Keys.Down) Then
            TextBox24.Text = Str(-0.01 + Val(TextBox24.Text))
        ElseIf (e.KeyCode = Keys.PageDown) Then
            TextBox24.Text = Str(-1 + Val(TextBox24.Text))
        End If
        If Val(TextBox24.Text) < 0.01 Then
            TextBox24.Text = "0.01"
        End If
        If Val(TextBox24.Text) > 999 Then
            TextBox24.Text = "999"
        End If
    End Sub
    ''' <summary>
    ''' The divisor 12000 makes one 120-delta notch worth 0.01, the same as an Up/Down step.
    ''' </summary>
    Private Sub TextBox24_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox24.MouseWheel
        TextBox24.Text = Str(Val(TextBox24.Text) + e.Delta / 12000)
        If Val(TextBox24.Text) < 0.01 Then
            TextBox24.Text = "0.01"
        End If
        If Val(TextBox24.Text) > 999 Then
            TextBox24.Text = "999"
        End If
    End Sub
    Private Sub TextBox24_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox24.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' This is the only signed box. Up/Down step by 0.01, PageUp/PageDown by 0.1, and the value is
    ''' held to -1..1. The upper limit is tested first here, but the two ranges do not overlap, so
    ''' at most one branch changes the text. Key steps are not snapped to the 0.05 grid that the
    ''' wheel uses.
    ''' </summary>
    Private Sub TextBox25_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox25.KeyUp
        If (e.KeyCode = Keys.Up) Then '長押しが出来ないので
            TextBox25.Text = Str(0.01 + Val(TextBox25.Text))
        ElseIf (e.KeyCode = Keys.PageUp) Then
            TextBox25.Text = Str(0.1 + Val(TextBox25.Text))
        ElseIf (e.KeyCode = Keys.Down) Then
            TextBox25.Text = Str(-0.01 + Val(TextBox25.Text))
        ElseIf (e.KeyCode = Keys.PageDown) Then
            TextBox25.Text = Str(-0.1 + Val(TextBox25.Text))
        End If
        If Val(TextBox25.Text) > 1 Then
            TextBox25.Text = "1"
        End If
        If Val(TextBox25.Text) < -1 Then
            TextBox25.Text = "-1"
        End If
    End Sub
    Private Sub TextBox25_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox25.MouseWheel
        ' Working in a Double lets the notch be added and the result snapped before anything is
        ' written to the box, so TextChanged fires once for the snapped value.
        Dim d As Double
        d = Val(TextBox25.Text)

        ' The notch is added first and the result snapped after. For example, 0.33 + 0.05 = 0.38;
        ' 0.38 * 20 = 7.6; CLng gives 8; 8 / 20 = 0.4. CLng rounds halves to even, so 2.5 becomes
        ' 2 and 0.125 snaps to 0.1.
        d = d + e.Delta / 2400

        '0.05単位
        d = CLng(d * 20) / 20
        ' Trim removes the space that Str puts before non-negative numbers, so the box shows "0.4"
        ' rather than " 0.4".
        TextBox25.Text = Trim(Str(d))
        ' Clamping comes after snapping. Because -1 and 1 are multiples of 0.05, a clamped value
        ' stays on the grid.
        If Val(TextBox25.Text) > 1 Then
            TextBox25.Text = "1"
        End If
        If Val(TextBox25.Text) < -1 Then
            TextBox25.Text = "-1"
        End If

    End Sub
    Private Sub TextBox25_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox25.TextChanged
        If bStartUpFlg Then Exit Sub
        CalcAndDisp()
    End Sub

    ''' <summary>
    ''' Switches the captions of Label5 and Label6, and the colors of the related controls, between
    ''' two modes. When the button is checked, the amplitude captions appear in blue and CalcAndDisp
    ''' runs. When it is unchecked, the decay and phase captions return in red and black, and
    ''' CalcAndDisp is not called from this handler. During startup the guard leaves the labels as
    ''' they are.
    ''' </summary>
    Private Sub RadioButton26_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton26.CheckedChanged
        If bStartUpFlg Then Exit Sub
        If RadioButton26.Checked Then
            Label5.Text = "偶数波振幅"
            Label5.ForeColor = System.Drawing.Color.Blue
            TextBox5.ForeColor = System.Drawing.Color.Blue
            RadioButton26.ForeColor = System.Drawing.Color.Blue
            Label6.Text = "奇数波振幅"
            Label6.ForeColor = System.Drawing.Color.Blue
            CalcAndDisp()
        Else
            Label5.Text = "減衰定数"
            Label6.Text = "位相2π*"
            Label5.ForeColor = System.Drawing.Color.Red
            Label6.ForeColor = System.Drawing.Color.Black
            TextBox5.ForeColor = System.Drawing.Color.Red
            RadioButton26.ForeColor = System.Drawing.Color.Black
        End If
    End Sub


    ''' <summary>
    ''' An empty argument makes SaveSetting ask for the file name through SaveFileDialog1.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        '設定のセーブ
        SaveSetting("")
    End Sub


    ''' <summary>
    ''' Index is a full file path, and an empty string opens the save dialog instead. Each setting
    ''' becomes one "key=,value" line ending in CRLF, with ON or OFF for check boxes and radio
    ''' buttons and the raw Text for text boxes. The file therefore reads as two-column CSV whatever
    ''' extension is chosen.
    ''' </summary>
    Private Sub SaveSetting(ByVal Index As String)
        'セッティングファイルのセーブ
        Dim dataline(100) As String '各データ
        Dim ln As Integer
        Dim sname As String
        Dim sData As String

        ' From here on, any runtime error jumps to ErrorHandler, including one raised by the
        ' dialog or by the file write. The handler reports the error, restores the cursor and
        ' recalculates.
        On Error GoTo ErrorHandler

        sname = "" 'ファイル名に使用する文字

        If Index = "" Then '呼び出し元で指定されていない場合
            With SaveFileDialog1
                .RestoreDirectory = True 'カレントディレクトリの復元
                .OverwritePrompt = True '同名のとき上書き可
                .Title = "名を付けデータの保存"
                .Filter = "CSV(*.csv)|*.csv|INI(*.ini)|*.ini|Data(*.dat)|*.dat"
                .FilterIndex = 1
                ' If the dialog is cancelled, sname stays empty and the check further down skips
                ' the whole write.
                If ((.ShowDialog) = System.Windows.Forms.DialogResult.OK) Then
                    ' Only .csv, .dat and .ini are accepted, in either case. The Exit Sub comes
                    ' before the wait cursor is set, so nothing needs resetting.
                    If (LCase(IO.Path.GetExtension(.FileName)) = ".csv") Or (LCase(IO.Path.GetExtension(.FileName)) = ".dat") Or (LCase(IO.Path.GetExtension(.FileName)) = ".ini") Then
                        sname = .FileName
                    Else
                        MsgBox("テキストファイルを指定ください。", MsgBoxStyle.OkOnly, "注意")
                        Exit Sub
                    End If
                End If
            End With
        Else '呼び出し元で指定された場合
            ' A path from the caller is used as given, with no extension check and no overwrite
            ' prompt.
            sname = Index
        End If

        ' Both the dialog path and the caller path reach this point. The wait cursor is set only
        ' once a path exists.
        If sname <> "" Then
            ' The first line records the full path being written. The lines after it keep a fixed
            ' order, and some keys appear twice (Non, Square, 位相2π*), so a setting is identified
            ' by its position and not by its key text alone.
            sData = "Wave FFT etc. Setting File=," & sname & vbCrLf
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            'FFT
            sData += "FFT=,"
            ' Each radio button gets its own ON/OFF line rather than the group being stored as one
            ' chosen index.
            If RadioButton34.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '相関
            sData += "相関=,"
            If RadioButton33.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '遅延減衰
            sData += "遅延減衰=,"
            If RadioButton32.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '縦軸Log/ﾘﾆｱ
            sData += "縦軸Log/ﾘﾆｱ=,"
            If CheckBox4.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'log表示範囲
            sData += "Log表示ｴﾘｱ=," & TextBox16.Text & vbCrLf
            sData += "包絡線=,"
            If CheckBox2.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            sData += "上書き=,"
            If CheckBox1.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            sData += "表示配置=,"
            If CheckBox7.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            sData += "RFFT補正=,"
            If CheckBox6.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            sData += "計算域全体表示/関数付近のみ表示=,"
            If CheckBox3.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            sData += "グラフ内ラベル文字表示=,"
            If CheckBox13.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '1周期の点数
            sData += "1周期の点数  2^=," & TextBox3.Text & vbCrLf
            '波数  λo*=
            sData += "波数  λo*=," & TextBox2.Text & vbCrLf
            'FFT計算範囲  2^=
            sData += "FFT計算範囲  2^=," & TextBox1.Text & vbCrLf
            '表示周波数幅 fo*
            sData += "表示周波数幅 fo*=," & TextBox4.Text & vbCrLf
            'Hanning
            sData += "Hanning=,"
            If RadioButton9.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'Hamming
            sData += "Hamming=,"
            If RadioButton10.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'Non
            sData += "Non=,"
            If RadioButton11.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '相関/検波
            sData += "相関/検波=,"
            If CheckBox12.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '自己相関+ノイズ
            sData += "自己相関+ノイズ=,"
            If RadioButton25.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '自己相関
            sData += "自己相関=,"
            If RadioButton27.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '連続SIN
            sData += "連続SIN=,"
            If RadioButton23.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'GaussSIN
            sData += "GaussSIN=,"
            If RadioButton24.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '相関/周波数fo*
            sData += "相関/周波数fo*=," & TextBox11.Text & vbCrLf
            '位相2π*
            sData += "位相2π*=," & TextBox12.Text & vbCrLf
            '減衰定数
            sData += "減衰定数=," & TextBox15.Text & vbCrLf
            ' TextBox25, the -1..1 value edited by the handlers above, is written under the same
            ' key as TextBox12 two lines earlier.
            sData += "位相2π*=," & TextBox25.Text & vbCrLf

            'Step
            sData += "Step=,"
            If RadioButton2.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            'Exp.
            sData += "Exp.=,"
            If RadioButton5.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            'ExpSin
            sData += "ExpSin=,"
            If RadioButton6.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            'Square
            sData += "Square=,"
            If RadioButton3.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'WhiteNoise
            sData += "WhiteNoise=,"
            If RadioButton13.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'Burst
            sData += "Burst=,"
            If RadioButton4.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'GuassSin
            sData += "GuassSin=,"
            If RadioButton7.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            'PinkNoise
            sData += "PinkNoise=,"
            If RadioButton14.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '+/-
            sData += "+/-=,"
            If RadioButton8.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            'COS
            sData += "COS=,"
            If RadioButton12.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            'SIN
            sData += "SIN=,"
            If RadioButton1.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'SINs
            sData += "SINs=,"
            ' RadioButton26 is the button whose CheckedChanged handler switches the Label5 and
            ' Label6 captions.
            If RadioButton26.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'Ext.
            sData += "Ext.=,"
            If RadioButton22.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'SinChirp
            sData += "SinChirp=,"
            If RadioButton30.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'SqrChirp
            sData += "SqrChirp=,"
            If RadioButton31.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'リミッター
            sData += "リミッター=,"
            If CheckBox16.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'ノイズ加算
            sData += "ノイズ加算=,"
            If CheckBox5.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'ﾋﾟﾝｸﾉｲｽﾞ加算
            sData += "ﾋﾟﾝｸﾉｲｽﾞ加算=,"
            If CheckBox8.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'ﾘｲｯﾀｰ値
            sData += "ﾘｲｯﾀｰ値=," & TextBox14.Text & vbCrLf
            '加算ノイズレベルdB=
            sData += "加算ノイズレベルdB=," & TextBox10.Text & vbCrLf
            'RC
            sData += "RC=,"
            If CheckBox14.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '微分
            sData += "微分=,"
            If CheckBox17.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '積分
            sData += "積分=,"
            If CheckBox19.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '微分2
            sData += "微分2=,"
            If CheckBox18.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '積分2
            sData += "積分2=,"
            If CheckBox20.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            'RCレベル
            sData += "RCレベル=," & TextBox21.Text & vbCrLf
            '微分レベル
            sData += "微分レベル=," & TextBox17.Text & vbCrLf
            '積分レベル
            sData += "積分レベル=," & TextBox19.Text & vbCrLf
            '微分2レベル
            sData += "微分2レベル=," & TextBox18.Text & vbCrLf
            '積分2レベル
            sData += "積分2レベル=," & TextBox20.Text & vbCrLf


            'Non
            sData += "Non=,"
            If RadioButton16.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '-3ｄB/Oct
            sData += "-3ｄB/Oct=,"
            If RadioButton18.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '-6ｄB/Oct
            sData += "-6ｄB/Oct=,"
            If RadioButton19.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '-12ｄB/Oct
            sData += "-12ｄB/Oct=,"
            If RadioButton20.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '-24ｄB/Oct
            sData += "-24ｄB/Oct=,"
            If RadioButton21.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '方形
            sData += "方形=,"
            If RadioButton15.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            'Gauss形状
            sData += "Gauss形状=,"
            If RadioButton17.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '理想RCフィルタ追加
            sData += "理想RCフィルタ追加=,"
            If CheckBox9.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '理想フィルタ追加
            sData += "理想フィルタ追加=,"
            If CheckBox10.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '理想フィルタ=
            sData += "理想フィルタ=," & TextBox7.Text & vbCrLf

            'Square
            sData += "Square=,"
            If RadioButton28.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '三角
            sData += "三角=,"
            If RadioButton35.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'Gauss分布
            sData += "Gauss分布=,"
            If RadioButton29.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '二分散
            sData += "二分散=,"
            If RadioButton36.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If


            'フルスケール
            sData += "フルスケール=,"
            If CheckBox15.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If


            'Add FFT
            sData += "Add FFT=,"
            If CheckBox11.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            '感度
            sData += "感度=," & TextBox24.Text & vbCrLf

            '分布の広がり λo*
            sData += "分布の広がり λo*=," & TextBox13.Text & vbCrLf
            '先頭Gaussλo*=
            sData += "先頭Gaussλo*=," & TextBox22.Text & vbCrLf
            '後方Gaussλo*=
            sData += "後方Gaussλo*=," & TextBox23.Text & vbCrLf
            'HP fo*
            sData += "HP fo*=," & TextBox8.Text & vbCrLf
            'LP fo*
            sData += "LP fo*=," & TextBox9.Text & vbCrLf

            sData += "△=,"
            If RadioButton37.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'Add Original Wave
            sData += "元波形の追加=,"
            If CheckBox21.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If
            'HCOS
            sData += "HCOS=,"
            If RadioButton42.Checked = True Then
                sData += "ON" & vbCrLf
            Else
                sData += "OFF" & vbCrLf
            End If

            '残りを空欄に
            For ln = 83 To 100 - 1 Step 1
                ' The header plus the 82 setting lines make 83 lines. This loop runs for ln = 83
                ' to 99, adding 17 placeholder lines, so the fixed part always comes to 100 lines.
                sData += " , " & vbCrLf
            Next ln

            ' The text of TextBox26 is added only when isDebug is set. It is wrapped between two
            ' #-#Comment#-# markers, and the placeholder text "comment" or an empty box adds
            ' nothing. This line ends with vbCr alone, not vbCrLf.
            If isDebug = True Then
                If TextBox26.Text <> "comment" And TextBox26.Text <> "" Then '文へ格納
                    sData += "#-#Comment#-#" & TextBox26.Text & "#-#Comment#-#" & vbCr
                End If
            End If
            ' No line break follows the "End of file" marker.
            sData += "End of file"
            ' With append set to False, any existing file at sname is replaced. The next call then
            ' appends the LastData trailer to the same file.
            My.Computer.FileSystem.WriteAllText(sname, sData, False)
            My.Computer.FileSystem.WriteAllText(sname, "LastData,Example Devices Co.Ltd.2009/4", True)


        End If
        ' Reached after a write and also after a cancelled dialog, so the cursor is reset in both
        ' cases.
        Me.Cursor = System.Windows.Forms.Cursors.Default '終わり
        ' Leaves before the handler. The success path does not call CalcAndDisp.
        Exit Sub

' Reached only through the On Error jump set at the start.
ErrorHandler:
        If Err.Number <> 0 Then
            sData = ("Error # " & Str(Err.Number) & " was generated by " _
             & Err.Source & vbCrLf & Err.Description)
            MsgBox(sData, MsgBoxStyle.Information, "Error")
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default '終わり
        ' Unlike the success path, the error path recalculates before returning, so the display is
        ' refreshed from the controls even if the file was not written in full.
        CalcAndDisp()
    End Sub

End Class
