' Stand-in for Windows' Notepad, which "Open with default editor" starts as %windir%\notepad.exe:
' a plain window that shows the text of the file named on its command line.
Module Notepad
    Sub Main(ByVal args() As String)
        Dim path As String = String.Join(" ", args).Trim().Trim(""""c)
        Dim f As New Form With {.Text = IO.Path.GetFileName(path) & " - Notepad", .ClientSize = New Drawing.Size(640, 480)}
        Dim box As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}
        box.Text = IO.File.ReadAllText(path).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        f.Controls.Add(box)
        Application.Run(f)
    End Sub
End Module
