' Stand-in for splash.exe, the separate program the register starts beside EVSAZA.exe to show it is
' working: a small window with the message given (first argument), closed after the seconds given
' (second argument, when above 0), when the register writes its signal file (Slash_Finished.sig in
' the program's folder) after starting it, or when the register kills it.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Public Module Splash
    Sub Main(args() As String)
        ' The register names it by a Windows path (folder & "\splash.exe"): its folder, where the signal is
        ' written, is taken from that path; a signal counts from the moment the register started it.
        Dim senal As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location.Replace("\"c, "/"c)), "Slash_Finished.sig")
        Dim inicio As Date = Diagnostics.Process.GetCurrentProcess().StartTime
        Dim segundos As Integer = If(args.Length > 1, CInt(Val(args(1))), -1)
        Dim f As New Form With {.FormBorderStyle = FormBorderStyle.None, .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(360, 80), .TopMost = True, .ShowInTaskbar = False}
        f.Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Text = If(args.Length > 0, args(0), "")})
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               If (segundos > 0 AndAlso (Now - inicio).TotalSeconds >= segundos) OrElse (File.Exists(senal) AndAlso File.GetLastWriteTime(senal) >= inicio) Then f.Close()
                           End Sub
        Application.Run(f)
    End Sub
End Module
