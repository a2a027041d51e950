' Form1 reads tisei.ini and its CSV from the current folder, so each test starts the form in a
' temporary folder of its own. Tests of one class never run in parallel.
Public Class Form1Tests
    Implements IDisposable

    ' 平原 and 森林 are flagged 実装・壱. WarningSec is 2 and the 長鳴 bonus 30 seconds.
    Private Const Csv As String = "平原,3,拳,0,1" & vbCrLf & "山岳,50,符,1,0" & vbCrLf & "森林,4,拳,2,1" & vbCrLf
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own random folder.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private Form As Form1

    Private Sub Write(ByVal name As String, ByVal content As String)
        ' Written in Shift_JIS, which is also how IniFile reads tisei.ini.
        IO.File.WriteAllText(IO.Path.Combine(Folder, name), content, Text.Encoding.GetEncoding("Shift_JIS"))
    End Sub

    Private Function Read(ByVal name As String) As String()
        Return IO.File.ReadAllLines(IO.Path.Combine(Folder, name), Text.Encoding.GetEncoding("Shift_JIS"))
    End Function

    ''' <summary>
    ''' With ini False, tisei.ini is not written, which is the setup for the abort test. The final
    ''' line lists every terrain in each row, whatever the saved setting.
    ''' </summary>
    Private Sub Start(ByVal csv As String, Optional ByVal tyoumeiSet As Integer = 0, Optional ByVal ini As Boolean = True)
        IO.Directory.CreateDirectory(Folder)
        IO.Directory.SetCurrentDirectory(Folder)
        If ini Then Write("tisei.ini", "[AutoSkill]" & vbCrLf & "Tyoumei=30" & vbCrLf & "Tyoumei_set=" & tyoumeiSet & vbCrLf &
              "[System]" & vbCrLf & "WarningSec=2" & vbCrLf & "IconColor_Fist=Red" & vbCrLf & "IconColor_Card=#0000FF" & vbCrLf)
        Write("tisei_default.csv", csv)
        Form = New Form1()
        Form.Show()
        Form.rbt_Jissou0.Checked = True
    End Sub

    Private Function Items(ByVal row As Integer) As String
        Return String.Join(",", Form.Timers(row).cbo_Tisei.Items.Cast(Of String)())
    End Function

    ' Runs the message loop, so that the rows' timers tick.
    Private Sub Wait(ByVal ms As Integer)
        ' Timer ticks arrive through the message loop, so the test pumps it with DoEvents instead
        ' of only sleeping.
        Dim stopAt As Date = Now.AddMilliseconds(ms)
        While Now < stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ' Closes each message box that the form shows, as a user pressing OK would.
    Private WithEvents MessageCloser As New Timer With {.Interval = 200}

    ''' <summary>
    ''' A modal message box runs its own message loop, so this timer still ticks while the box
    ''' blocks the form's code. Any form other than Form1 is closed.
    ''' </summary>
    Private Sub MessageCloser_Tick() Handles MessageCloser.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) TypeOf f IsNot Form1).ToList()
            box.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        ' The current directory is moved out of Folder before Folder is deleted with everything in
        ' it.
        IO.Directory.SetCurrentDirectory(IO.Path.GetTempPath())
        IO.Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub Start_ListsTerrainsInEveryRow_ChecksTyoumei_AndPrefersTiseiCsv()
        ' Tyoumei_set=1 checks 長鳴. Row 0 shows 平原 with 3 + 30 = 33 seconds, and its 拳 icon takes
        ' IconColor_Fist, which is Red.
        Start(Csv, tyoumeiSet:=1)
        Assert.Equal(2, Form.Timers.Length)
        Assert.Equal("平原,山岳,森林", Items(0))
        Assert.Equal("平原,山岳,森林", Items(1))
        Assert.True(Form.chk_tyoumei.Checked)
        Assert.Equal("33", Form.Timers(0).lbl_Sec.Text)
        Assert.Equal(Color.Red, Form.Timers(0).lbl_Icon.ForeColor)
        Form.Close()

        ' This is the same folder, now with tisei.csv in it. The new form reads 砂漠 from that file
        ' instead of the default CSV. Tyoumei_set defaults to 0, so the label shows 7.
        Write("tisei.csv", "砂漠,7,符,0,1" & vbCrLf)
        Start(Csv)
        Assert.Equal("砂漠", Items(0))
        Assert.False(Form.chk_tyoumei.Checked)
        Assert.Equal("7", Form.Timers(0).lbl_Sec.Text)
    End Sub

    <Fact>
    Public Sub Start_WithoutIni_Aborts_AndKeepsTheSavedTerrains()
        ' The timer starts before Start, so a box shown while the form opens without tisei.ini is
        ' closed.
        MessageCloser.Start()
        Start(Csv, ini:=False)
        Assert.False(Form.chk_tyoumei.Enabled)
        ' The file is written after the aborted start. The assert then checks that closing the
        ' form left it as written.
        Write("tisei.csv", Csv)
        Form.Close()
        Assert.Equal({"平原,3,拳,0,1", "山岳,50,符,1,0", "森林,4,拳,2,1"}, Read("tisei.csv"))
    End Sub

    <Fact>
    Public Sub Countdown_TurnsRedAtWarningSec_StopsAtZero()
        Start(Csv)
        Dim row As TimerCtr = Form.Timers(1)
        ' Index 0 is 平原 with 3 seconds, which is above WarningSec.
        row.cbo_Tisei.SelectedIndex = 0
        Assert.Equal("3", row.lbl_Sec.Text)
        Assert.NotEqual(Color.Red, row.lbl_Sec.ForeColor)
        row.btn_Reset.PerformClick()
        ' About one tick at the one-second pace the asserts expect: 3 becomes 2, which is at
        ' WarningSec and turns red.
        Wait(1300)
        Assert.Equal("2", row.lbl_Sec.Text)
        Assert.Equal(Color.Red, row.lbl_Sec.ForeColor)
        ' After the remaining ticks the label reads 0 and Timer1 has stopped itself.
        Wait(3000)
        Assert.Equal("0", row.lbl_Sec.Text)
        Assert.False(row.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub TiseiCount_AddsFilledRows_AndRemovesThem()
        Start(Csv)
        Dim height As Integer = Form.Height
        ' The new row 3 asks for index 3 among three terrains and is clamped to the last one, 森林.
        Form.NumericUpDown1.Value = 4
        Assert.Equal(4, Form.Timers.Length)
        Assert.True(Form.Height > height)
        Assert.Equal("平原,山岳,森林", Items(3))
        Assert.Equal("森林", Form.Timers(3).cbo_Tisei.SelectedItem)
        Dim removed As TimerCtr = Form.Timers(1)
        Form.NumericUpDown1.Value = 1
        Assert.Equal(1, Form.Timers.Length)
        Assert.False(Form.Controls.Contains(removed))
    End Sub

    <Fact>
    Public Sub Tyoumei_AddsBonusToEveryRow_EvenCountingDown()
        Start(Csv)
        ' Row 0 is counting down when 長鳴 is checked. The bonus still lands on its remaining
        ' seconds and on row 1's.
        Form.Timers(0).btn_Reset.PerformClick()
        Form.chk_tyoumei.Checked = True
        Assert.Equal("33", Form.Timers(0).lbl_Sec.Text)
        Assert.Equal("34", Form.Timers(1).lbl_Sec.Text)
        Form.chk_tyoumei.Checked = False
        ' Unchecking takes the 30 off again without stopping row 0's countdown.
        Assert.Equal("3", Form.Timers(0).lbl_Sec.Text)
        Assert.True(Form.Timers(0).Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub Kakusei_ShowsOnEveryRowOfTheTerrain_AndIsSaved()
        Start(Csv)
        Form.Timers(1).cbo_Tisei.SelectedIndex = 0
        ' Row 1 shows 平原 as well, so it takes the new value. On close, the value is saved as the
        ' fourth CSV field.
        Form.Timers(0).Kakusei1.Value = 4
        Assert.Equal(4D, Form.Timers(1).Kakusei1.Value)
        Form.Close()
        Assert.Equal("平原,3,拳,4,1", Read("tisei.csv")(0))
    End Sub

    <Fact>
    Public Sub Jissou_ListsFlaggedTerrains_AndSavesNewFlags()
        Start(Csv)
        ' Row 1 shows 山岳, whose flag is 0, so the 実装・壱 list drops it.
        Form.Timers(1).cbo_Tisei.SelectedIndex = 1
        Form.rbt_Jissou1.Checked = True
        ' Row 1 showed 山岳, which is no longer listed, so it moves to the first listed.
        Assert.Equal("平原,森林", Items(1))
        Assert.Equal(0, Form.Timers(1).selectedID)
        Form.rbt_Jissou0.Checked = True
        Assert.Equal("平原,山岳,森林", Items(1))

        ' The list box edits the flags: 平原 is cleared and 山岳 is set. Closing the list box applies
        ' the change, and the saved fifth fields become 0, 1, 1.
        Form.J_open.PerformClick()
        Assert.True(Form.Lst_Jissou.Visible)
        Form.Lst_Jissou.SetSelected(0, False)
        Form.Lst_Jissou.SetSelected(1, True)
        Form.J_Close.PerformClick()
        Form.rbt_Jissou1.Checked = True
        Assert.Equal("山岳,森林", Items(0))
        Form.Close()
        Assert.Equal({"平原,3,拳,0,0", "山岳,50,符,1,1", "森林,4,拳,2,1"}, Read("tisei.csv"))
    End Sub

    <Fact>
    Public Sub ReadCsv_EmptyKakuseiAndJissou_ReadAsZero()
        ' Each row leaves one numeric field empty, and both read as 0.
        Start("平原,3,拳,,1" & vbCrLf & "山岳,50,符,1," & vbCrLf)
        Assert.Equal({"平原", "山岳"}, Form.TiseiName)
        Assert.Equal({0, 1}, Form.TiseiKakusei)
        Assert.Equal({1, 0}, Form.Jissou1)
    End Sub

End Class
