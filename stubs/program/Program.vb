' Stand-in of a Windows program that the stand-in server hands out: the DWC installer and the
' station programs' updates (a host program's installer is not rebuilt). It has a file version,
' as DWC's checks read one, and when started it notes so in opened.log of $DWC_RUN (else the
' temporary folder).
Module Program
    Sub Main(Args() As String)
        Dim Folder As String = If(Environment.GetEnvironmentVariable("DWC_RUN"), Path.GetTempPath())
        File.AppendAllText(Path.Combine(Folder, "opened.log"), Path.GetFileName(Environment.GetCommandLineArgs()(0)) & " " & String.Join(" ", Args) & vbLf)
    End Sub
End Module
