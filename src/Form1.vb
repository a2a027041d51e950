' Loads settings from tisei.ini and rows from a Shift_JIS CSV into parallel arrays, builds a stack
' of TimerCtr controls sized by NumericUpDown1, and writes the rows back to tisei.csv when the
' form closes. Form1_Load must run Read_CSV before InitTimer, Cbo_Setting and JissouSetting, since
' they rely on the filled arrays. TiseiName(0) being Nothing marks a failed load and gates
' InitTimer and Write_CSV. InitTimer hands each timer the same arrays, and the event handlers push
' later changes to every visible timer by looping to NumericUpDown1.Value - 1.
Imports System.IO
Imports System.Text
Imports Jeanne.Ini

Public Class Form1

    '列挙体をフィールドに定義
    Friend Enum T_COLUMN
        T_NAME
        T_SEC
        T_ICON
        T_KAKUSEI
        T_JISSOU1
        T_JISSOU2
        T_JISSOU3
    End Enum

    ' ここではコンテナとして使うためのデータ型を設定しているだけで
    ' 要素は後で追加する
    Friend TiseiName() As String
    ''' <summary>
    ''' TiseiName, TiseiSecond, TiseiIcon, TiseiKakusei and Jissou1 are parallel: index i of each
    ''' holds row i of the CSV, and Write_CSV relies on them having equal lengths.
    ''' </summary>
    Friend TiseiSecond() As Integer
    Friend TiseiIcon() As String
    Friend TiseiKakusei() As Integer
    Friend Jissou1() As Integer
    ''' <summary>
    ''' Read from tisei.ini; when chk_tyoumei is checked this value becomes PlusSec of every timer,
    ''' otherwise 0 is used.
    ''' </summary>
    Friend tyoumei As Integer
    Friend WarningSec As Integer
    ''' <summary>
    ''' One TimerCtr per NumericUpDown1 step; InitTimer grows or shrinks the array so its length
    ''' matches the control's value.
    ''' </summary>
    Friend Timers() As TimerCtr

    ''' <summary>
    ''' Read_CSV falls back to csvPath_default only when csvPath is absent; Write_CSV always writes
    ''' to csvPath, so the default file is left unchanged.
    ''' </summary>
    Friend csvPath_default As String = "tisei_default.csv"
    Friend csvPath As String = "tisei.csv"
    Friend T_Icon() As String = {"拳", "人", "符", "生", "卍", "∞"}
    Friend Icon_color() As String
    ''' <summary>
    ''' Ini keys under the System section; Form1_Load reads each into Icon_color at the same index.
    ''' </summary>
    Friend Icon_color_name() As String = {"IconColor_Fist", "IconColor_Support", "IconColor_Card", "IconColor_Bar", "IconColor_Vortex", "IconColor_Infinity"}

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        '地勢ファイル
        ReDim TiseiName(0)
        ReDim TiseiSecond(0)
        ReDim TiseiIcon(0)
        ReDim TiseiKakusei(0)
        ReDim Jissou1(0)
        ReDim Icon_color(Icon_color_name.Length - 1)


        '設定ファイル
        Dim FileInfo1 As IO.FileInfo = New IO.FileInfo("tisei.ini")
        Dim tyoumeiSet As Integer = 0
        ' Without the ini file, loading stops before Read_CSV, so TiseiName(0) stays Nothing and
        ' Form_Close skips writing.
        If Not FileInfo1.Exists Then
            MsgBox("tisei.iniがありません")
            FormSet(False)
            Exit Sub
        Else
            Dim Ini As New IniFile("tisei.ini")

            tyoumei = Ini.ReadInteger("AutoSkill", "Tyoumei")
            ' Tyoumei_set equal to 1 makes the checkbox start checked at the end of loading.
            tyoumeiSet = Ini.ReadInteger("AutoSkill", "Tyoumei_set")
            WarningSec = Ini.ReadInteger("System", "WarningSec")

            For i As Integer = 0 To Icon_color_name.Length - 1
                Icon_color(i) = Ini.ReadString("System", Icon_color_name(i))
            Next
        End If
        ' Collapsed width; J_open_Click widens the form to 543 to reveal Lst_Jissou.
        Me.Width = 379

        Read_CSV()
        ' 地勢ファイルが読めなかったときは起動を中止したままにする
        If TiseiName(0) Is Nothing Then
            Exit Sub
        End If
        ' InitTimer must follow Read_CSV because it passes the filled arrays to each new TimerCtr,
        ' and Cbo_Setting needs the timers it creates.
        InitTimer()
        Cbo_Setting()
        JissouSetting()

        If tyoumeiSet = 1 Then
            ' Changing Checked here raises chk_tyoumei_CheckedChanged, which pushes tyoumei into
            ' the timers already created.
            chk_tyoumei.Checked = True
        End If

    End Sub

    Private Sub Form_Close() Handles MyBase.FormClosed

        ' 起動を中止したときは、保存済みの地勢ファイルを空の行で上書きしない
        If Not TiseiName(0) Is Nothing Then
            Write_CSV()
        End If

    End Sub

    Private Sub FormSet(ByVal status As Boolean)
        ' The checkbox is switched even when no timers exist yet, as happens when the ini or CSV
        ' file is missing.
        chk_tyoumei.Enabled = status

        If Timers Is Nothing Then
            Exit Sub
        End If

        '各タイマーコントロールとその子要素(コンボ１・２、上下ボタン、リセットボタン等)のEnableプロパティを変更する。
        For i As Integer = 0 To CInt(NumericUpDown1.Value - 1)
            Timers(i).FormSet(status)
        Next
    End Sub

    Private Sub Cbo_Setting()

        '各タイマーコントロール内のコンボボックスにitem追加。
        If Not Timers Is Nothing Then
            For i As Integer = 0 To CInt(NumericUpDown1.Value - 1)
                Timers(i).T_Cbo_Setting()
            Next
        End If

    End Sub

    Private Sub JissouSetting()

        If TiseiName Is Nothing Then
            Exit Sub
        End If

        '地勢名をリストボックスにセットする
        Lst_Jissou.Items.AddRange(TiseiName)

        ' Selection index i matches row i because the names were added in array order.
        For i As Integer = 0 To Jissou1.Length - 1
            If Jissou1(i) = 1 Then
                Lst_Jissou.SetSelected(i, True)
            Else
                Lst_Jissou.SetSelected(i, False)
            End If
        Next

    End Sub

    Private Sub Read_CSV()

        Dim targetPath As String
        If Not (New IO.FileInfo(csvPath).Exists) Then
            If Not (New IO.FileInfo(csvPath_default).Exists) Then
                MsgBox(csvPath_default & "がありません")
                MsgBox("起動を中止します")
                FormSet(False)
                Exit Sub
            Else
                targetPath = csvPath_default
            End If
        Else
            targetPath = csvPath
        End If

        Dim column As Integer
        Using sr As New Microsoft.VisualBasic.FileIO.TextFieldParser(targetPath, System.Text.Encoding.GetEncoding("Shift_JIS"))
            sr.TextFieldType = FileIO.FieldType.Delimited
            sr.SetDelimiters(",")

            Dim s As String
            Dim fields() As String
            While sr.EndOfData = False
                fields = sr.ReadFields()
                column = 0
                ' The first row reuses the pre-made slot 0; each later row grows every array by
                ' one first, so after three rows each array has length 3 and the current row
                ' writes to Length - 1.
                If Not TiseiName Is Nothing AndAlso Not TiseiName(0) Is Nothing Then

                    ReDim Preserve TiseiName(TiseiName.Length)
                    ReDim Preserve TiseiSecond(TiseiSecond.Length)
                    ReDim Preserve TiseiIcon(TiseiIcon.Length)
                    ReDim Preserve TiseiKakusei(TiseiKakusei.Length)
                    ReDim Preserve Jissou1(Jissou1.Length)

                End If

                For Each s In fields
                    ' Strips CR/LF pairs that can appear inside quoted fields.
                    s = s.Replace(vbCrLf, "")
                    Select Case column
                        Case T_COLUMN.T_NAME
                            TiseiName.SetValue(s, TiseiName.Length - 1)
                        Case T_COLUMN.T_SEC
                            ' The seconds column must convert with CInt; unlike the Kakusei and
                            ' Jissou1 columns, an empty value is not turned into 0.
                            TiseiSecond.SetValue(CInt(s), TiseiSecond.Length - 1)
                        Case T_COLUMN.T_ICON
                            TiseiIcon.SetValue(s, TiseiIcon.Length - 1)
                        Case T_COLUMN.T_KAKUSEI
                            TiseiKakusei.SetValue(If(s.Length = 0, 0, CInt(s)), TiseiKakusei.Length - 1)
                        Case T_COLUMN.T_JISSOU1
                            Jissou1.SetValue(If(s.Length = 0, 0, CInt(s)), Jissou1.Length - 1)
                        Case Else
                    End Select
                    column = column + 1
                Next
                Console.WriteLine()

            End While

        End Using

    End Sub
    Private Sub Write_CSV()

        Try
            Dim sEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

            ' False overwrites csvPath instead of appending; rows are written in array order so
            ' the next Read_CSV restores the same indices.
            Dim sw As New System.IO.StreamWriter(csvPath, False, sEncoding)

            Dim SetString As String
            For i As Integer = 0 To TiseiName.Length - 1
                SetString = TiseiName(i) & "," & CStr(TiseiSecond(i)) & "," & TiseiIcon(i) & "," & CStr(TiseiKakusei(i)) & "," & CStr(Jissou1(i))
                sw.Write(SetString)
                sw.Write(vbCrLf)
            Next

            sw.Close()

        Catch ex As System.Exception
            ' Any failure while opening or writing the file lands here and disables the controls.
            MsgBox("設定ファイルの保存に失敗しました")
            FormSet(False)
        End Try
    End Sub
    Private Sub chk_tyoumei_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_tyoumei.CheckedChanged
        Dim SetSec As Integer = 0

        If chk_tyoumei.Checked = True Then
            SetSec = tyoumei
        End If
        ' Every visible timer gets the ini value when checked, or 0 when cleared.
        For i As Integer = 0 To CInt(NumericUpDown1.Value - 1)
            Timers(i).PlusSec = SetSec
        Next

    End Sub
    Private Sub kakusei_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim num As NumericUpDown = DirectCast(sender, NumericUpDown)

        '各タイマーに覚醒の値を代入する
        For i As Integer = 0 To CInt(NumericUpDown1.Value - 1)
            ' selectedID of the TimerCtr that owns the changed NumericUpDown picks the row; every
            ' timer is told the new value for that row, and TiseiKakusei keeps it so Write_CSV
            ' saves it.
            Timers(i).Kakusei_Setting(DirectCast(num.Parent, TimerCtr).selectedID, CInt(num.Value))
        Next
        TiseiKakusei(DirectCast(num.Parent, TimerCtr).selectedID) = CInt(num.Value)

    End Sub

    Private Sub rbt_Jissou_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbt_Jissou0.CheckedChanged, rbt_Jissou1.CheckedChanged

        Dim SelectJissou As Integer
        Dim rb As RadioButton = DirectCast(sender, RadioButton)

        '実装除外選択
        Select Case rb.Name
            Case "rbt_Jissou0"
                SelectJissou = 0
            Case "rbt_Jissou1"
                SelectJissou = 1
            Case "rbt_Jissou2"
                SelectJissou = 2
            Case "rbt_Jissou3"
                SelectJissou = 3
            Case Else
                Exit Sub
        End Select

        If Timers Is Nothing Then
            Exit Sub
        End If
        For i As Integer = 0 To CInt(NumericUpDown1.Value - 1)
            Timers(i).Jissou = SelectJissou
        Next

    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged

        InitTimer()

    End Sub

    Private Sub InitTimer()

        'フォーム表示時に呼ばれる

        Dim SkillCount As Integer

        Dim SetSec As Integer = 0
        Dim SetJissou1 As Integer
        ' Anything other than rbt_Jissou0 being checked gives new timers the value 1.
        If rbt_Jissou0.Checked = True Then
            SetJissou1 = 0
        Else
            SetJissou1 = 1
        End If

        If chk_tyoumei.Checked = True Then
            SetSec = tyoumei
        End If

        If TiseiName Is Nothing OrElse TiseiName(0) Is Nothing Then
            Exit Sub
        End If
        ' Height fits the timer stack: for 3 timers, 35 + 3 * 61 + 45 = 263.
        Me.Height = 35 + NumericUpDown1.Value * 61 + 45

        ' When shrinking, the surplus controls are taken off the form and disposed before ReDim
        ' Preserve drops them from the array. Otherwise they would stay visible and keep counting.
        If Not Timers Is Nothing AndAlso NumericUpDown1.Value < Timers.Length Then
            For i As Integer = CInt(NumericUpDown1.Value) To Timers.Length - 1
                Me.Controls.Remove(Timers(i))
                Timers(i).Dispose()
            Next

            ReDim Preserve Timers(CInt(NumericUpDown1.Value - 1))

        End If


        ' SkillCount is the first index needing a new control: 0 on the first call, otherwise the
        ' old length, so existing timers keep their state.
        If Timers Is Nothing OrElse NumericUpDown1.Value > Timers.Length Then
            If Timers Is Nothing Then
                SkillCount = 0
            Else
                SkillCount = Timers.Length
            End If
            ReDim Preserve Timers(CInt(NumericUpDown1.Value - 1))

            '数量を増した場合
            For i As Integer = SkillCount To CInt(NumericUpDown1.Value - 1)
                Timers(i) = New TimerCtr
                Me.Controls.Add(Timers(i))
                Timers(i).InitTimer(i, TiseiSecond, TiseiIcon, TiseiName, TiseiKakusei, WarningSec, Jissou1, Icon_color, SetJissou1, SetSec)
                Timers(i).Left = 7
                ' Rows are 61 pixels apart starting at 40, e.g. index 2 sits at 162, matching the
                ' 61 per timer in the height formula.
                Timers(i).Top = 40 + i * 61
                Timers(i).Visible = True
                ' Each new Kakusei1 control is hooked to kakusei_ValueChanged; removed timers are
                ' disposed, not reused.
                AddHandler Timers(i).Kakusei1.ValueChanged, AddressOf kakusei_ValueChanged
            Next
        End If

    End Sub

    Private Sub J_open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles J_open.Click

        Me.Width = 543
        Lst_Jissou.Visible = True
        J_Close.Visible = True

    End Sub

    Private Sub J_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles J_Close.Click

        Me.Width = 379
        Lst_Jissou.Visible = False
        J_Close.Visible = False

        'チェックのついてる地勢を実装候補に入れる
        For i As Integer = 0 To Lst_Jissou.Items.Count - 1
            If Lst_Jissou.GetSelected(i) = True Then
                Jissou1(i) = 1
            Else
                Jissou1(i) = 0
            End If
        Next
        If Timers Is Nothing Then
            Exit Sub
        End If
        ' Every visible timer receives the whole Jissou1 array, unlike rbt_Jissou_CheckedChanged,
        ' which assigns a single number.
        For i As Integer = 0 To CInt(NumericUpDown1.Value - 1)
            Timers(i).Jissou = Jissou1
        Next

    End Sub

End Class
