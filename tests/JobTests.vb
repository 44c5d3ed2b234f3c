' Drives the built App.exe under Mono on the X display in DISPLAY, as its user does: keys and
' clicks through xdotool, results read from window names and the files the program leaves.
Public Class JobTests
    Implements IDisposable

    Private ReadOnly WorkDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private App As Process

    Private Const GoodLog As String =
        "Test log" & vbCrLf & "<ADIF_VER:5>3.1.0" & vbCrLf & "<eoh>" & vbCrLf &
        "<CALL:5>HA1AB <QSO_DATE:8>20140321 <TIME_ON:6>101530 <FREQ:10>14.0620000 <MODE:2>CW <QTH:8>Budapest <EOR>" & vbCrLf &
        "<call:6>OE/K2X <qso_date:8>20140322" & vbCrLf &
        "<time_on:4>0905 <freq:5>3.512 <mode:3>SSB <qth:10>Wien-Mitte <eor>" & vbCrLf

    Private Sub Start(log As String)
        Directory.CreateDirectory(WorkDir)
        File.WriteAllText(Path.Combine(WorkDir, "log.adi"), log)
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App.exe")
        Dim info = New ProcessStartInfo("mono", """" & exe & """") With {.WorkingDirectory = WorkDir, .UseShellExecute = False}
        ' Mono keeps the file dialog's last folder under HOME: a fresh one per run.
        info.EnvironmentVariables("HOME") = Directory.CreateDirectory(Path.Combine(WorkDir, "home")).FullName
        App = Process.Start(info)
        Xdo("windowfocus --sync " & WaitFor("^CYLELIX$"))
    End Sub

    Private Function Xdo(args As String) As String
        Using p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    ' Polls, bounded, until a shown window's name matches the pattern and returns its id.
    Private Function WaitFor(pattern As String) As String
        For i = 1 To 200
            Dim id = Xdo("search --onlyvisible --name '" & pattern & "'").Split(ChrW(10))(0)
            If id <> "" Then Return id
            Threading.Thread.Sleep(100)
        Next
        Throw New TimeoutException(pattern)
    End Function

    Private Sub Keys(ParamArray texts As String())
        For Each stroke In texts
            If stroke.StartsWith("{") Then Xdo("key " & stroke.Trim("{"c, "}"c)) Else Xdo("type '" & stroke & "'")
        Next
    End Sub

    ' OK in the confirm box, then the file dialog.
    Private Sub Confirm()
        WaitFor("^Message$")
        Keys("{Return}")
        WaitFor("^File name:$")
    End Sub

    ' Converts the log for HA1AB/P on HG/MA-001, waits for the count and returns the rows.
    Private Function Convert(log As String, count As Integer) As String
        Start(log)
        Keys("ha1ab/p", "{Return}", "hg", "{Return}", "ma001")
        Confirm()
        Keys(Path.Combine(WorkDir, "log.adi"), "{Return}")
        WaitFor("^" & count & " QSO")
        Return File.ReadAllText(Path.Combine(WorkDir, "ha1ab_p_ma001.txt"))
    End Function

    Private Shared Function Row(ParamArray cells As String()) As String
        Return String.Join(vbTab, {"V2", "HA1AB/P", "HG/MA-001"}.Concat(cells)) & vbCrLf
    End Function

    Private Sub AssertEnds()
        Assert.True(App.WaitForExit(20000), "the program did not end")
    End Sub

    <Fact>
    Public Sub StartCallReferenceConvertAndCancel()
        Start(GoodLog)
        Keys("ha1", "{Return}", "habcd", "{Return}", "ha1ab/p", "{Return}", "hg", "{space}", "ma", "000", "001")
        Confirm()
        Keys(Path.Combine(WorkDir, "log.adi"), "{Return}")
        WaitFor("^2 QSO")
        Assert.Equal(Row("21/03/14", "10:15", "14MHz", "CW", "HA1AB", "BUDAPEST") & Row("22/03/14", "09:05", "3.5MHz", "SSB", "OE/K2X", "WIEN-MITTE"),
            File.ReadAllText(Path.Combine(WorkDir, "ha1ab_p_ma001.txt")))
        Assert.False(File.Exists(Path.Combine(WorkDir, "mytemp.txt")))

        ' A click empties the digits field; Cancel on the next summit clears the form.
        Xdo("mousemove --window " & WaitFor("^Ref Nr\.$") & " 180 40 click 1")
        Keys("002")
        WaitFor("^Message$")
        Keys("{Escape}")
        WaitFor("^Display$")
        Assert.False(File.Exists(Path.Combine(WorkDir, "ha1ab_p_ma002.txt")))
    End Sub

    <Fact>
    Public Sub ConversionErrorsEndTheProgram()
        Start(GoodLog)
        Keys("ha1ab", "{Return}", "hg", "{Return}", "ma001")
        Confirm()
        Keys("{Escape}")
        WaitFor("^File converter$")
        Keys("{Return}")
        AssertEnds()

        Start("Test log" & vbCrLf & "<CALL:5>HA1AB <EOR>" & vbCrLf)
        Keys("ha1ab", "{Return}", "hg", "{Return}", "ma001")
        Confirm()
        Keys(Path.Combine(WorkDir, "log.adi"), "{Return}")
        WaitFor("^File converter$")
        Keys("{Return}")
        AssertEnds()
        Assert.Equal({"log.adi"}, Directory.GetFiles(WorkDir).Select(AddressOf Path.GetFileName))
    End Sub

    <Fact>
    Public Sub HeaderEndsAndRecordsAnywhereOnALine()
        ' <EOH> and two records share a line; the station's call stands before the worked call.
        Assert.Equal(Row("21/03/14", "10:15", "7MHz", "CW", "OE/K2X", "") & Row("22/03/14", "09:05", "14MHz", "SSB", "DL1ZZ", ""),
            Convert("Test log <eoh> <STATION_CALLSIGN:7>HA1AB/P <CALL:6>OE/K2X <QSO_DATE:8>20140321 <TIME_ON:4>1015 <FREQ:5>7.032 <MODE:2>CW <EOR> " &
                    "<CALL:5>DL1ZZ <QSO_DATE:8>20140322 <TIME_ON:4>0905 <FREQ:6>14.250 <MODE:3>SSB <EOR>  " & vbCrLf, 2))
        App.Kill()
        App.WaitForExit()

        ' A file whose first character is "<" has no header.
        Assert.Equal(Row("21/03/14", "10:15", "7MHz", "CW", "OE/K2X", ""),
            Convert("<CALL:6>OE/K2X <QSO_DATE:8>20140321 <TIME_ON:4>1015 <FREQ:5>7.032 <MODE:2>CW <EOR>" & vbCrLf, 1))
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Start(GoodLog)
        Xdo("mousemove --window " & WaitFor("^EXIT$") & " 5 5 click 1")
        AssertEnds()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not App.HasExited Then App.Kill()
        App.WaitForExit()
        Directory.Delete(WorkDir, True)
    End Sub
End Class
