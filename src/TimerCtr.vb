''' <summary>
''' One countdown row for a single terrain. It lists the terrains in a combo box, all of them or
''' only those flagged in Jissou1, and counts that terrain's seconds down on lbl_Sec, with Kakusei1
''' showing its value. InitTimer must run first, because every other member reads the arrays and
''' settings it stores. A selection in the combo box sets selectedID, Reset starts Timer1, and each
''' tick goes through ShowSec, which is the only writer of RemainSec and the label. The icon colour
''' casts ParentForm to Form1, so the row only works on a Form1.
''' </summary>
Public Class TimerCtr

    ' Form1 の配列をそのまま参照する。Form1 側の変更(覚醒・実装)はここにも見える。
    Private TiseiSecond() As Integer
    Private TiseiIcon() As String
    Private TiseiName() As String
    Private TiseiKakusei() As Integer
    Private Jissou1() As Integer
    Private Icon_color() As String
    Private WarningSec As Integer
    Private SetJissou1 As Integer
    Private SetSec As Integer
    ' Cbo_ID(i) は コンボボックスの i 番目に並ぶ地勢の番号。
    Private Cbo_ID As New List(Of Integer)
    Private RemainSec As Integer

    ' 選択中の地勢の番号(Form1 の地勢配列の添字)。
    Friend selectedID As Integer = -1

    Friend Sub InitTimer(ByVal index As Integer, ByVal TiseiSecond() As Integer, ByVal TiseiIcon() As String, ByVal TiseiName() As String, ByVal TiseiKakusei() As Integer, ByVal WarningSec As Integer, ByVal Jissou1() As Integer, ByVal Icon_color() As String, ByVal SetJissou1 As Integer, ByVal SetSec As Integer)

        ' The fields are stored before T_Cbo_Setting runs, because the listing reads TiseiName,
        ' Jissou1 and SetJissou1.
        Me.TiseiSecond = TiseiSecond
        Me.TiseiIcon = TiseiIcon
        Me.TiseiName = TiseiName
        Me.TiseiKakusei = TiseiKakusei
        Me.WarningSec = WarningSec
        Me.Jissou1 = Jissou1
        Me.Icon_color = Icon_color
        Me.SetJissou1 = SetJissou1
        Me.SetSec = SetSec

        T_Cbo_Setting()
        ' 地勢が足りないときは最後の地勢にする
        cbo_Tisei.SelectedIndex = Math.Min(index, cbo_Tisei.Items.Count - 1)

    End Sub

    Friend Sub T_Cbo_Setting()

        '0:全技能 1:実装・壱 の地勢をコンボボックスに並べる
        cbo_Tisei.Items.Clear()
        Cbo_ID.Clear()
        For i As Integer = 0 To TiseiName.Length - 1
            ' SetJissou1 = 0 lists every terrain. Any other value lists only those whose Jissou1
            ' entry is 1, so Jissou1 needs at least as many entries as TiseiName.
            If SetJissou1 = 0 OrElse Jissou1(i) = 1 Then
                cbo_Tisei.Items.Add(TiseiName(i))
                Cbo_ID.Add(i)
            End If
        Next

        ' Setting SelectedIndex raises the change handler. Re-selecting the same terrain keeps its
        ' countdown going. A terrain that is no longer listed gives way to the first item. The
        ' start value of -1 is never in Cbo_ID.
        If Cbo_ID.Contains(selectedID) Then
            cbo_Tisei.SelectedIndex = Cbo_ID.IndexOf(selectedID)
        ElseIf Cbo_ID.Count > 0 Then
            cbo_Tisei.SelectedIndex = 0
        End If

    End Sub

    ' Integer を渡すと一覧の種類(SetJissou1)、Integer() を渡すと実装の一覧(Jissou1)が変わる。
    Friend WriteOnly Property Jissou() As Object
        Set(ByVal value As Object)
            If TypeOf value Is Integer() Then
                Jissou1 = value
            Else
                SetJissou1 = value
            End If
            ' Either kind of value lists the terrains again, so the row follows the new flags at
            ' once.
            T_Cbo_Setting()
        End Set
    End Property

    ' 長鳴の秒数。カウントダウン中でも差の分だけ残り秒数が変わる。
    Friend WriteOnly Property PlusSec() As Integer
        Set(ByVal value As Integer)
            ' ShowSec runs before SetSec is replaced, so the old bonus comes off and the new one
            ' goes on. With 3 seconds left and SetSec 0, setting 30 shows 33, and setting 0 again
            ' shows 3.
            ShowSec(RemainSec + value - SetSec)
            SetSec = value
        End Set
    End Property

    Friend Sub Kakusei_Setting(ByVal id As Integer, ByVal value As Integer)

        ' The write goes into the shared array. The control changes only if this row shows that
        ' terrain.
        TiseiKakusei(id) = value
        If selectedID = id Then
            Kakusei1.Value = value
        End If

    End Sub

    Friend Sub FormSet(ByVal status As Boolean)
        cbo_Tisei.Enabled = status
        Kakusei1.Enabled = status
        btn_Reset.Enabled = status
    End Sub

    Private Sub cbo_Tisei_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_Tisei.SelectedIndexChanged

        ' 一覧を並べ直して同じ地勢が選ばれたときは、カウントダウンをそのまま続ける。
        If cbo_Tisei.SelectedIndex < 0 OrElse Cbo_ID(cbo_Tisei.SelectedIndex) = selectedID Then
            Exit Sub
        End If
        selectedID = Cbo_ID(cbo_Tisei.SelectedIndex)

        Timer1.Stop()
        lbl_Icon.Text = TiseiIcon(selectedID)
        ' The icon's place in Form1.T_Icon selects the Icon_color entry. FromHtml accepts names
        ' such as Red as well as #RRGGBB.
        lbl_Icon.ForeColor = ColorTranslator.FromHtml(Icon_color(Array.IndexOf(DirectCast(ParentForm, Form1).T_Icon, TiseiIcon(selectedID))))
        Kakusei1.Value = TiseiKakusei(selectedID)
        ' A new terrain stops the countdown and shows its full time: base seconds plus the 長鳴
        ' bonus.
        ShowSec(TiseiSecond(selectedID) + SetSec)

    End Sub

    Private Sub btn_Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Reset.Click
        ShowSec(TiseiSecond(selectedID) + SetSec)
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Going through ShowSec keeps RemainSec and the label in step. The `<= 0` check stops the
        ' timer at zero.
        ShowSec(RemainSec - 1)
        If RemainSec <= 0 Then
            Timer1.Stop()
        End If
    End Sub

    Private Sub ShowSec(ByVal sec As Integer)
        RemainSec = sec
        lbl_Sec.Text = CStr(sec)
        ' With WarningSec 2, the numbers 2, 1 and 0 show in red.
        lbl_Sec.ForeColor = If(sec <= WarningSec, Color.Red, SystemColors.ControlText)
    End Sub

End Class
