' Stand-in for Notepad.exe (the Windows text editor, a host program that is not here): shows the text file it is
' given, read-only.
Module Notepad
    Sub Main(ByVal args As String())
        Dim file As String = If(args.Length > 0, args(0), "")
        Dim frm As New Form With {.Text = IO.Path.GetFileName(file.Replace("\"c, "/"c)) & " - Kladblok", .Width = 700, .Height = 500}
        frm.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill,
                                           .Text = If(file = "", "", IO.File.ReadAllText(file, Text.Encoding.GetEncoding(1252)))})
        Application.Run(frm)
    End Sub
End Module
