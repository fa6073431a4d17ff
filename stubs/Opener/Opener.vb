' Stand-in for the web browser, mail program and file manager that xdg-open starts on a desktop,
' none of which this machine has: run.sh and run-tests.sh name it in BROWSER, which xdg-open
' takes when nothing else opens what it was given. A plain window shows that: the address of a
' web page or mail, the entries of a folder, or the text of a file.
Module Opener
    Sub Main(ByVal args() As String)
        Dim target As String = String.Join(" ", args)
        Dim text As String = target
        If IO.Directory.Exists(target) Then
            text = String.Join(vbCrLf, IO.Directory.GetFileSystemEntries(target))
        ElseIf IO.File.Exists(target) Then
            text = IO.File.ReadAllText(target).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End If
        Dim f As New Form With {.Text = target, .ClientSize = New Drawing.Size(640, 480)}
        f.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .Text = text})
        Application.Run(f)
    End Sub
End Module
