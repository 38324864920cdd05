Imports System.Reflection
Imports 波形とFFT

' Helpers for driving Form1 as a user would: its private work arrays, protected key and wheel
' events, pane pixels, and a timer that answers the modal dialogs that a menu item opens.
Module TestKit
    Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Function Shown() As Form1
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ' One of the form's work arrays: FFT, FFT2, Xxx, XX, DistF or ResWave.
    Function Data(ByVal f As Form1, ByVal name As String) As Double()
        Return CType(GetType(Form1).GetField(name, Hidden).GetValue(f), Double())
    End Function

    ' The index of the largest of x(1) to x(n - 1).
    Function Peak(ByVal x() As Double, ByVal n As Integer) As Integer
        Dim p As Integer = 1
        For i As Integer = 1 To n - 1
            If x(i) > x(p) Then p = i
        Next
        Return p
    End Function

    Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType().GetMethod(method, Hidden).Invoke(c, New Object() {e})
    End Sub

    Sub Key(ByVal box As TextBox, ByVal k As Keys)
        Raise(box, "OnKeyUp", New KeyEventArgs(k))
    End Sub

    Sub Wheel(ByVal box As TextBox, ByVal notches As Integer)
        Raise(box, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120 * notches))
    End Sub

    ' How many pixels of the pane's drawing have colour cl.
    Function Count(ByVal pic As PictureBox, ByVal cl As Color) As Integer
        Dim bmp As Bitmap = CType(pic.Image, Bitmap), n As Integer = 0
        If bmp Is Nothing Then Return 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).ToArgb() = cl.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

    Function Inked(ByVal pic As PictureBox) As Integer
        If pic.Image Is Nothing Then Return 0
        Return pic.Image.Width * pic.Image.Height - Count(pic, Color.White)
    End Function

    ' Runs act while a timer answers each dialog that it opens: a file dialog gets fileName and its
    ' Save or Open button (Cancel when answer is "Cancel"), a message box is recorded and closed
    ' with the button named answer.
    ' Returns the texts of the message boxes.
    Function Answering(ByVal act As Action, Optional ByVal fileName As String = "", Optional ByVal answer As String = "OK") As List(Of String)
        Dim said As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If TypeOf d Is Form1 Then Continue For
                                   Dim text As FieldInfo = d.GetType().GetField("msgbox_text", Hidden)
                                   If text IsNot Nothing Then
                                       said.Add(CStr(text.GetValue(d)))
                                       Press(d, answer)
                                   Else
                                       For Each c As Control In d.Controls
                                           If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = fileName
                                       Next
                                       If answer = "Cancel" Then Press(d, answer) : Continue For
                                       Press(d, "Save")
                                       Press(d, "Open")
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Dispose()
        End Try
        Return said
    End Function

    Private Sub Press(ByVal d As Form, ByVal name As String)
        For Each c As Control In d.Controls
            If TypeOf c Is Button AndAlso c.Text = name Then CType(c, Button).PerformClick() : Exit Sub
        Next
    End Sub

    Function TempFile(ByVal name As String) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        Return IO.Path.Combine(dir, name)
    End Function
End Module
