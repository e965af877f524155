' Stand-in for the separate path length checker program that PridaNex's "Path length checker"
' button starts; that program is not part of this repository. It lists every file path under the
' folder named by its first argument, else under its current folder, with its length, longest first.
Module PathLengthCheckerGUI
    Sub Main(ByVal args As String())
        Dim folder As String = If(args.Length > 0, args(0), Directory.GetCurrentDirectory())
        Dim lines = From f In Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
                    Order By f.Length Descending
                    Select f.Length.ToString & vbTab & f
        Dim form As New Form With {.Text = "Path length checker - " & folder, .Width = 700, .Height = 400}
        form.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
            .ScrollBars = ScrollBars.Both, .TabStop = False, .Dock = DockStyle.Fill,
            .Text = String.Join(vbCrLf, lines)})
        Application.Run(form)
    End Sub
End Module
