' Part of the stand-ins in stubs/: runs Debian's ffprobe and ffmpeg for them.
Imports System.Diagnostics
Imports System.Collections.Generic
Imports System.IO

Friend Module Tools

    ' Runs a program and returns what it wrote to standard output, or Nothing when it failed.
    Friend Function Run(program As String, arguments As String) As Stream
        Dim info As New ProcessStartInfo(program, arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
        Using p As Process = Process.Start(info)
            Dim output As New MemoryStream
            p.BeginErrorReadLine()
            p.StandardOutput.BaseStream.CopyTo(output)
            p.WaitForExit()
            If p.ExitCode <> 0 Then Return Nothing
            output.Position = 0
            Return output
        End Using
    End Function

    ' One set of ffprobe's "key=value" fields per section of the file (each stream, the format);
    ' none when the file is not media.
    Friend Function Probe(file As String, entries As String) As List(Of Dictionary(Of String, String))
        Dim sections As New List(Of Dictionary(Of String, String))
        Dim output = Run("ffprobe", "-v error -show_entries " & entries & " -of compact=p=0 """ & file & """")
        If output Is Nothing Then Return sections
        For Each line In New StreamReader(output).ReadToEnd().Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Dim fields As New Dictionary(Of String, String)
            For Each field In line.Split("|"c)
                Dim parts = field.Split(New Char() {"="c}, 2)
                If parts.Length = 2 Then fields(parts(0)) = parts(1)
            Next
            sections.Add(fields)
        Next
        Return sections
    End Function

    ' The media length in seconds that ffprobe reads from the container; zero when there is none.
    Friend Function Seconds(sections As List(Of Dictionary(Of String, String))) As Double
        Dim value As Double
        For Each fields In sections
            If fields.ContainsKey("duration") AndAlso Not fields.ContainsKey("codec_type") Then
                Double.TryParse(fields("duration"), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value)
            End If
        Next
        Return value
    End Function

End Module
