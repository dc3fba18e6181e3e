' A plain stand-in for IPSearch.exe, the separate utility that Other Tools > IP Searcher starts from
' the program's folder (MainForm.Main_IPSeacher_Click). The real utility is another program that is
' not here; this one only opens a small window that names itself, so that the menu has something to
' start. The program's build puts it beside MelbeRio.exe.

Module Program
    Sub Main()
        Application.EnableVisualStyles()
        Dim f As New Form With {.Name = "IPSearch", .Text = "IPSearch (stand-in)", .Width = 360, .Height = 120}
        f.Controls.Add(New Label With {.Text = "IPSearch stand-in: the IP search utility is not part of this program.", .Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter})
        Application.Run(f)
    End Sub
End Module
