' Converts an ADIF log into a tab-separated text file of QSO lines, each tagged with the
' operator's call and a reference typed into the form. The call is checked in EgyebCallSign, then
' the reference is typed into Country, RefPX and RefSX, whose key filters and length checks move
' focus forward. Completing RefSX with three digits starts the whole conversion. The conversion
' joins the chosen .adi file's records through mytemp.txt, one record per line, then pulls fields
' out at fixed offsets. YourCall and TSV_File carry the call and the output name to the conversion
' and to the Show/Close button.
Imports System.IO
Public Class Mainform
    Public Property Filter As String
    Public MaxNrOfSummits As Integer
    ''' <summary>
    ''' Set by SetEgyebCallsign or on leaving the call box, and read both for the output file name
    ''' and for every output line.
    ''' </summary>
    Public YourCall As String
    ''' <summary>
    ''' Built from the lowercased call with "/" turned into "_", then "_", then the lowercased
    ''' prefix and number plus ".txt". For example, AB1/CD with KL and 001 gives ab1_cd_kl001.txt, a
    ''' relative name.
    ''' </summary>
    Public TSV_File As String
    ''' <summary>
    ''' Holds the process started by the Show branch so that the Close branch can end it.
    ''' </summary>
    Public myProcess As System.Diagnostics.Process
    Private Sub SotaLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SotaLogo.Click
        System.Diagnostics.Process.Start("http://www.sotadata.org.uk")
    End Sub

    Private Sub SotaLogo_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SotaLogo.MouseHover
        SotaLogo.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Closing the form ends the whole process with End, so closing it also stops a cancelled
    ''' conversion.
    ''' </summary>
    Private Sub Mainform_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub Mainform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        EgyebCallSign.Select()
    End Sub

    Private Sub Country_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Country.KeyPress
        Dim nop As Integer = 0
        ' Keys are uppercased before the checks, so lowercase letters pass as capitals. Each
        ' failed check bumps nop, and any nonzero count swallows the key. Only A-Z, 0-9 and
        ' Backspace get through; for example "-" (below "0") and ":" (between "9" and "A") are
        ' rejected.
        e.KeyChar = UCase(e.KeyChar)
        ' Enter and Space also fall below "0", so they move focus and are still suppressed and
        ' beeped.
        If Asc(e.KeyChar) = Keys.Enter Then
            RefPX.Focus()
        End If
        If Asc(e.KeyChar) = Keys.Space Then
            RefPX.Focus()
        End If
        If Asc(e.KeyChar) > Asc("Z") Then
            nop = nop + 1
        End If
        If Asc(e.KeyChar) < Asc("0") And Asc(e.KeyChar) <> Keys.Back Then
            nop = nop + 1
        End If
        If Asc(e.KeyChar) > Asc("9") And Asc(e.KeyChar) < Asc("A") Then
            nop = nop + 1
        End If
        If nop > 0 Then
            e.KeyChar = Chr(0)
            Beep()
        End If
    End Sub

    Private Sub Country_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Country.TextChanged
        ' Three characters complete the country part and hand focus to the prefix box.
        If Len(Country.Text) = 3 Then
            RefPX.Focus()
        End If
    End Sub

    Private Sub RefPX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefPX.Click
        ' Both parts are cleared together, so the prefix and the number are always re-entered as a
        ' pair.
        RefPX.Text = ""
        RefSX.Text = ""
    End Sub

    Private Sub RefPX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RefPX.KeyPress
        e.KeyChar = UCase(e.KeyChar)
        ' After uppercasing, only A-Z and Backspace survive. Digits and everything else below "A"
        ' become a null character with a beep.
        If Asc(e.KeyChar) < Asc("A") And Asc(e.KeyChar) <> Keys.Back Then
            e.KeyChar = Chr(0)
            Beep()
        End If
        If Asc(e.KeyChar) > Asc("Z") Then
            e.KeyChar = Chr(0)
            Beep()
        End If
        If Asc(e.KeyChar) = Keys.Tab Then
            e.KeyChar = Chr(0)
            Beep()
        End If
    End Sub

    Private Sub RefPX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefPX.TextChanged
        ' Two letters complete the prefix and move focus to the number box.
        If Len(RefPX.Text) = 2 Then
            RefSX.Focus()
        End If
    End Sub

    Private Sub EgyebCallSign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EgyebCallSign.Click
        ' Clicking the call box wipes the whole form, so each run starts from an empty state.
        Call ClearAll()
    End Sub


    Private Sub EgyebCallSign_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles EgyebCallSign.KeyPress
        e.KeyChar = UCase(e.KeyChar)
        ' Enter or Space confirms the call through the checks in SetEgyebCallsign.
        If Asc(e.KeyChar) = Keys.Enter Then
            Call SetEgyebCallsign()
        End If
        If Asc(e.KeyChar) = Keys.Space Then
            Call SetEgyebCallsign()
        End If
    End Sub
    ''' <summary>
    ''' Rejects an empty call, one shorter than four characters, or one with no character coded at
    ''' or below "9". Each rejection beeps, clears the form and returns focus to the call box. For
    ''' example, "ABCD" fails the last check, while "AB1C" passes and focus moves to Country.
    ''' </summary>
    Private Sub SetEgyebCallsign()
        Dim i, j As Integer
        Dim sjel As String
        If EgyebCallSign.Text = "" Then
            Beep()
            Call ClearAll()
            EgyebCallSign.Focus()
            Exit Sub
        End If
        If Len(EgyebCallSign.Text) < 4 Then
            Beep()
            Call ClearAll()
            EgyebCallSign.Focus()
            Exit Sub
        End If
        j = 0
        For i = 1 To Len(EgyebCallSign.Text)
            sjel = Mid$(EgyebCallSign.Text, i, 1)
            ' Codes up to "9" include digits and "/", and the call must contain at least one of
            ' them.
            If Asc(sjel) <= Asc("9") Then j = j + 1
        Next
        If j <= 0 Then
            Beep()
            Call ClearAll()
            EgyebCallSign.Focus()
            Exit Sub
        End If
        YourCall = EgyebCallSign.Text
        Country.Focus()
    End Sub

    Private Sub EgyebCallSign_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles EgyebCallSign.LostFocus
        ' This copies the text without the checks in SetEgyebCallsign, so a call left by moving
        ' focus away is used as typed.
        YourCall = EgyebCallSign.Text
    End Sub

    Private Sub RefSX_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefSX.GotFocus
        ' The number box refuses focus until the prefix has two letters and sends the user back to
        ' it.
        If Len(RefPX.Text) < 2 Then
            RefPX.Focus()
        End If
    End Sub

    Private Sub RefSX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefSX.Click
        RefSX.Text = ""
    End Sub

    Private Sub RefSX_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RefSX.KeyPress
        ' Only 0-9 and Backspace pass; no uppercasing is needed because letters are rejected
        ' outright.
        If Asc(e.KeyChar) > Asc("9") Then
            e.KeyChar = Chr(0)
            Beep()
        End If
        If Asc(e.KeyChar) < Asc("0") And Asc(e.KeyChar) <> Keys.Back Then
            e.KeyChar = Chr(0)
            Beep()
        End If
        If Asc(e.KeyChar) = Keys.Tab Then
            e.KeyChar = Chr(0)
            Beep()
        End If
    End Sub

    Private Sub RefSX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefSX.TextChanged
        Dim VAR_Time_On_Pos As Integer
        Dim VAR_Call, VAR_Call_Pos, VAR_QTH, VAR_QTH_Pos As Integer
        Dim VAR_Freq_Pos As Integer
        Dim VAR_Mode, VAR_Mode_Pos As Integer
        Dim VAR_Date, VAR_Date_Pos, VAR_Date_End As Integer
        Dim VAR_Call_Mezo As String
        Dim Separator As String
        Dim VAR_DATE_Mezo As String
        Dim VAR_Time_On_Mezo As String
        Dim VAR_Freq_Mezo As String
        Dim VAR_Freq As Integer
        Dim VAR_Mode_Mezo As String
        Dim VAR_Freq_Mezo_Int As Integer
        Dim VAR_Freq_Mezo_End As Integer
        Dim VAR_QTH_Mezo As String
        Dim Sotanum As Integer
        Dim DString As String
        Dim PString As String
        Dim i As Integer
        Dim iResponse As Integer
        Dim YourRef As String
        Dim InHeader As Boolean
50:
        ' Only a full three-digit number starts the run. "000" has value 0 and is cleared with a
        ' beep, while "012" has value 12 and goes on.
        If Len(RefSX.Text) = 3 Then
            If Val(RefSX.Text) < 1 Then
                RefSX.Text = ""
                Beep()
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        iResponse = MsgBox(YourCall & " on " & Country.Text & " / " & RefPX.Text & " - " & RefSX.Text & vbCrLf & "Right?", vbOKCancel, "Message")
        ' Anything but OK resets the form.
        If iResponse <> MsgBoxResult.OK Then
            Call ClearAll()
            Exit Sub
        End If

        OpenAdiDialog.Filter = "ADI files (*.adi) | *.adi"
        OpenAdiDialog.FilterIndex = 1
        OpenAdiDialog.FileName = "ADI files"
        ' Sotanum starts at 1 and rises once per written record, so the count shown at the end is
        ' Sotanum - 1.
        Sotanum = 1
        Separator = vbTab
        If OpenAdiDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            ProgressBar1.Visible = True
            DString = OpenAdiDialog.FileName
            Me.Cursor = Cursors.WaitCursor
        Else
            ' Cancelling closes the form, and its FormClosed handler ends the application.
            MessageBox.Show("Nem választottál file-t :(", "File converter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            On Error GoTo 10
            Reset()
10:
            Exit Sub
        End If
        If Dir(DString, vbNormal) = "" Then
            Beep()
            End
        End If
        ' File number 1 is the input ADI, 3 is the output and 4 is mytemp.txt, which is written
        ' first and later reopened for reading.
        FileOpen(1, DString, OpenMode.Input)
        YourRef = YourCall
        For i = 1 To Len(YourRef)
            If Mid(YourRef, i, 1) = "/" Then
                Mid(YourRef, i, 1) = "_"
            End If
            Mid(YourRef, i, 1) = LCase(Mid(YourRef, i, 1))
        Next
        PString = RefPX.Text & RefSX.Text
        For i = 1 To Len(PString)
            Mid(PString, i, 1) = LCase(Mid(PString, i, 1))
        Next
        TSV_File = YourRef & "_" & PString & ".txt"
        Display.Text = TSV_File & " megírva"
        FileOpen(3, TSV_File, OpenMode.Output)
        FileOpen(4, "mytemp.txt", OpenMode.Output)
100:
        ' Any runtime error from here on, including reading past the end of the input, jumps to
        ' 400. That path deletes both work files and ends the program.
        On Error GoTo 400
        ' Lines are uppercased so that tag searches such as "<EOH>" and "<CALL:" match whatever
        ' case the log uses.
        PString = LineInput(1)
        For i = 1 To Len(PString)
            Mid(PString, i, 1) = UCase(Mid(PString, i, 1))
        Next
        ' A file whose first character is "<" has no header. Otherwise lines are skipped until an
        ' uppercased line holds "<EOH>", and what follows it on that line is kept. With no such
        ' line, LineInput reads past the end and the error handler at 400 runs.
        If InStr(PString, "<EOH>") > 0 Then
            ' For example, "...<EOH><CALL:5>AB1CD" keeps "<CALL:5>AB1CD".
            PString = Mid(PString, InStr(PString, "<EOH>") + 5)
        ElseIf Mid(PString, 1, 1) <> "<" Or InHeader Then
            InHeader = True
            GoTo 100
        End If
200:
        ' The rest of the input is appended into the single string PString, which then holds every
        ' record.
        If EOF(1) Then GoTo 250
        DString = LineInput(1)
        For i = 1 To Len(DString)
            Mid(DString, i, 1) = UCase(Mid(DString, i, 1))
        Next
        PString = PString & DString
        ' Lines are joined with no separator, and a line break is added after each <EOR> when
        ' mytemp.txt is written, so it ends up with one whole record per line.
        ' With Maximum 10000 and Step 5, the bar is full after 2000 steps and stays full after
        ' that.
        ProgressBar1.PerformStep()
        GoTo 200
250:
        Print(4, Replace(PString, "<EOR>", "<EOR>" & vbCrLf))
        FileClose(4)
        ' The temp file is reopened for reading so that each LineInput returns one record.
        FileOpen(4, "mytemp.txt", OpenMode.Input)

260:
        If EOF(4) Then GoTo 300
        PString = LineInput(4)
        VAR_Call_Mezo = "<CALL:"
        VAR_Call_Pos = InStr(PString, VAR_Call_Mezo)
        ' The loop stops at the first line without "<CALL:", such as the empty remainder after the
        ' last <EOR>.
        If VAR_Call_Pos = 0 Then
            GoTo 300
        End If
        ' The ADIF length sits after "<CALL:": in "<CALL:5>AB1CD" it is at +6 and the value starts
        ' at +8; a two-digit length pushes the value to +9.
        VAR_Call = Val(Mid(PString, VAR_Call_Pos + 6))
        If VAR_Call > 9 Then
            VAR_Call_Mezo = Mid(PString, VAR_Call_Pos + 9, VAR_Call)
        Else
            VAR_Call_Mezo = Mid(PString, VAR_Call_Pos + 8, VAR_Call)
        End If

        VAR_Time_On_Mezo = "TIME_ON"
        VAR_Time_On_Pos = InStr(PString, VAR_Time_On_Mezo)
        ' In "<TIME_ON:6>123456", TIME_ON starts at p and the value starts at p+10. Hours are
        ' taken from p+10 and minutes from p+12, giving "12:34"; seconds are dropped.
        VAR_Time_On_Mezo = Mid(PString, VAR_Time_On_Pos + 10, 2)
        VAR_Time_On_Mezo = VAR_Time_On_Mezo & ":" & Mid(PString, VAR_Time_On_Pos + 12, 2)

        VAR_Freq_Pos = InStr(PString, "FREQ")
        ' In "<FREQ:6>14.062", the length digit sits at p+5 and the value starts at p+7. If p+6 is
        ' not ">", the value is read from p+8 for 6 characters.
        VAR_Freq = Val(Mid(PString, VAR_Freq_Pos + 5, 1))
        If Mid(PString, VAR_Freq_Pos + 6, 1) <> ">" Then
            VAR_Freq_Mezo_End = 8
            VAR_Freq = 6
        Else
            VAR_Freq_Mezo_End = 7
        End If

        VAR_Freq_Mezo_Int = Int(Val(Mid(PString, VAR_Freq_Pos + VAR_Freq_Mezo_End, VAR_Freq)))
        ' Only the whole number of MHz is kept: 14.062 gives "14MHz" and 7.030 gives "7MHz". The
        ' values 1 and 3 become "1.8" and "3.5", so 3.573 gives "3.5MHz".
        Select Case VAR_Freq_Mezo_Int
            Case 1
                VAR_Freq_Mezo = "1.8"
            Case 3
                VAR_Freq_Mezo = "3.5"
            Case Else
                VAR_Freq_Mezo = VAR_Freq_Mezo_Int
        End Select
        VAR_Freq_Mezo = VAR_Freq_Mezo & "MHz"

        VAR_Mode_Mezo = "<MODE:"
        VAR_Mode_Pos = InStr(PString, VAR_Mode_Mezo)
        ' The length is read as one digit, so "<MODE:2>CW" gives CW from the position 8 past "<".
        VAR_Mode = Val(Mid(PString, VAR_Mode_Pos + 6, 1))
        VAR_Mode_Mezo = Mid(PString, VAR_Mode_Pos + 8, VAR_Mode)
        VAR_DATE_Mezo = "QSO_DATE"
        VAR_Date_Pos = InStr(PString, VAR_DATE_Mezo)
        ' In "<QSO_DATE:8>", the length sits at p+9 and ">" at p+10, so the value starts at p+11.
        ' A ">" found further on moves the start later, and the last match wins.
        VAR_Date = Val(Mid(PString, VAR_Date_Pos + 9, 1))
        If Mid(PString, VAR_Date_Pos + 10, 1) = ">" Then
            VAR_Date_End = 11
        End If
        If Mid(PString, VAR_Date_Pos + 11, 1) = ">" Then
            VAR_Date_End = 12
        End If
        If Mid(PString, VAR_Date_Pos + 12, 1) = ">" Then
            VAR_Date_End = 13
        End If
        VAR_DATE_Mezo = Mid(PString, VAR_Date_Pos + VAR_Date_End, VAR_Date)

        ' YYYYMMDD is rearranged to DD/MM/YY.
        VAR_DATE_Mezo = Mid(VAR_DATE_Mezo, 7, 2) & "/" & Mid(VAR_DATE_Mezo, 5, 2) & "/" & Mid(VAR_DATE_Mezo, 3, 2)

        VAR_QTH_Pos = InStr(PString, "QTH")
        ' Two characters are read for the length, so "5>" gives 5 with the value at p+6, and "12>"
        ' gives 12 with the value at p+7.
        VAR_QTH = Val(Mid(PString, VAR_QTH_Pos + 4, 2))
        If VAR_QTH > 9 Then
            VAR_QTH_Mezo = Mid(PString, VAR_QTH_Pos + 7, VAR_QTH)
        Else
            VAR_QTH_Mezo = Mid(PString, VAR_QTH_Pos + 6, VAR_QTH)
        End If
        ' Each output line holds V2, the operator call, the reference as Country/PX-SX, date,
        ' time, band, mode, the worked call and QTH, separated by tabs.
        Print(3, "V2" & Separator & YourCall & Separator & Country.Text & "/" & RefPX.Text & "-" & RefSX.Text & Separator & VAR_DATE_Mezo & Separator & VAR_Time_On_Mezo & Separator & VAR_Freq_Mezo & Separator & VAR_Mode_Mezo & Separator & VAR_Call_Mezo & Separator & VAR_QTH_Mezo & vbCrLf)
        ' After the first written record, a runtime error goes to 300 instead of 400. The run then
        ' finishes normally with the records written so far.
        On Error GoTo 300
        Sotanum = Sotanum + 1
        ProgressBar1.PerformStep()
        GoTo 260
300:
        FileClose(1, 3, 4)
        My.Computer.FileSystem.DeleteFile("mytemp.txt")
        Me.Cursor = Cursors.Default
        ShowUpload.Enabled = True
        SotaLogo.Enabled = True
        ' For example, Sotanum 6 after five records shows "5 QSO".
        Frame_DISPLAY.Text = Sotanum - 1 & " QSO" & vbCr
        Frame_DISPLAY.ForeColor = Color.Red
        ProgressBar1.Visible = False
        GoTo 500
400:
        Beep()
        Display.Text = ""
        MessageBox.Show("Baj van, úgy látszik, ez nem egy" & vbCrLf & "szabványos ADI file :(" & vbCrLf & "73!", "File converter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ' Every open file is closed before the temp file and the partial output are deleted. The
        ' program then ends.
        FileClose()
        My.Computer.FileSystem.DeleteFile("mytemp.txt")
        My.Computer.FileSystem.DeleteFile(TSV_File)
        End
        Exit Sub
500:
    End Sub

    Private Sub ShowUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowUpload.Click
        ' The Show branch opens the output file with Process.Start and disables the button until
        ' Timer2 turns it into Close.
        If ShowUpload.Text = "Show" Then
            myProcess = New System.Diagnostics.Process()
            ' Hand over the process start parameters (in this case: Filename). 
            myProcess.StartInfo.FileName = TSV_File
            myProcess.Start()
            ShowUpload.Enabled = False
            Timer2.Start()
        Else
            If Not myProcess Is Nothing Then
                If myProcess.HasExited = False Then
                    ' The viewer is first asked to close its main window and given up to 1000 ms.
                    ' Only then is it killed.
                    myProcess.CloseMainWindow()
                    myProcess.WaitForExit(1000)
                    If myProcess.HasExited = False Then
                        myProcess.Kill()
                    End If
                End If
            End If
            Timer2.Stop()
            ShowUpload.Text = "Show"
        End If
    End Sub

    Private Sub butExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butExit.Click
        Close()
        End
    End Sub
    ''' <summary>
    ''' Clearing RefSX here raises RefSX_TextChanged with an empty text, which returns at once
    ''' because the length is not 3.
    ''' </summary>
    Private Sub ClearAll()
        EgyebCallSign.Text = ""
        Country.Text = ""
        RefPX.Text = ""
        RefSX.Text = ""
        Display.Text = ""
        ShowUpload.Enabled = False
        Frame_DISPLAY.ForeColor = Color.LightGray
        Frame_DISPLAY.Text = "Display"
        EgyebCallSign.Select()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' This runs on every tick until the Close branch stops Timer2, keeping the button enabled
        ' and labelled Close.
        ShowUpload.Enabled = True
        ShowUpload.Text = "Close"
    End Sub
End Class
