Imports System.Linq
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the program's start-up, store 901's sales for 2024/02 and 2023/02-03,
''' and driving the screens as a user does (function keys, dialogs answered from a timer).
''' </summary>
Module Harness
    Public Const C_TENPO As Integer = 901

    ''' <summary>
    ''' Starts the program as Sub Main does (without its message loop), puts store 901's sales into
    ''' the database, clears its budgets and keeps a range screen for 901, 2024/02.
    ''' </summary>
    Public Sub subStart(Optional ByVal intRbn As Integer = 1)
        If gobjCommDB Is Nothing Then sub初期処理()
        subSQL("DELETE FROM tenpo_uriage WHERE tenpo = 901; DELETE FROM yosan WHERE tenpo = 901;" &
            " INSERT INTO tenpo_uriage SELECT 901, to_char(d, 'YYYYMMDD')::int, 100000 + extract(day FROM d) * 1000, 250, 100" &
            " FROM generate_series('2024-02-01'::date, '2024-02-29', '1 day') d WHERE d <> '2024-02-10';" &
            " INSERT INTO tenpo_uriage SELECT 901, to_char(d, 'YYYYMMDD')::int, extract(month FROM d) * 10000 + extract(day FROM d), 160, 80" &
            " FROM generate_series('2023-02-01'::date, '2023-03-31', '1 day') d")
        gintIni週開始曜日 = 2
        gintRbnFlag1 = intRbn
        gFrmプリント範囲 = New mFrmH5015SK_プリント範囲
        gFrmプリント範囲.txt店舗From.Text = "901"
        gFrmプリント範囲.txt年月From.Text = "2024/02"
        sub月間データ取得(C_TENPO, #2/1/2024#)
    End Sub
    Public Function fncSQL(ByVal strSQL As String) As Object
        Using cmd As New NpgsqlCommand(strSQL, gobjCommDB.mcnnMate)
            Return cmd.ExecuteScalar()
        End Using
    End Function
    Public Sub subSQL(ByVal strSQL As String)
        fncSQL(strSQL)
    End Sub

    ''' <summary>The sales screen for the loaded month, shown and filled.</summary>
    Public Function fnc売上表() As mFrmH5015SK_店日別売上表
        Dim frm As New mFrmH5015SK_店日別売上表
        frm.Show()
        subWait(Function() frm.mrs店日別売上表(0, "日付").Value IsNot Nothing)
        Return frm
    End Function
    Public Sub subWait(ByVal fnc As Func(Of Boolean), Optional ByVal intSeconds As Integer = 10)
        Dim datEnd As Date = Now.AddSeconds(intSeconds)
        Do Until fnc() OrElse Now > datEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Presses a key on a form or control as the keyboard does (its KeyDown runs).</summary>
    Public Sub subPress(ByVal ctl As Control, ByVal key As Keys)
        subKey(ctl, "OnKeyDown", New KeyEventArgs(key))
    End Sub
    ''' <summary>Types characters into a control as the keyboard does.</summary>
    Public Sub subType(ByVal ctl As Control, ByVal strText As String)
        For Each ch As Char In strText
            subKey(ctl, "OnKeyPress", New KeyPressEventArgs(ch))
        Next
    End Sub
    Private Sub subKey(ByVal ctl As Control, ByVal strMethod As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    ''' <summary>
    ''' Once a form whose type name is strType opens (a dialog's loop runs meanwhile), hands it to act.
    ''' </summary>
    Public Sub subWhenOpen(ByVal strType As String, ByVal act As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = strType AndAlso f.Visible)
                                 If frm Is Nothing Then Return
                                 tmr.Stop()
                                 act(frm)
                             End Sub
        tmr.Start()
    End Sub
    ''' <summary>Answers the budget question (MessageBox) with Yes or No.</summary>
    Public Sub subAnswer(ByVal result As DialogResult)
        subWhenOpen("MessageBoxForm", Sub(f) f.DialogResult = result)
    End Sub
    ''' <summary>Types a file name into the save dialog and saves, or cancels it when strFile is Nothing.</summary>
    Public Sub subSaveAs(ByVal strFile As String)
        subWhenOpen("DialogForm", Sub(f)
                                      If strFile Is Nothing Then
                                          CType(f.CancelButton, Button).PerformClick()
                                      Else
                                          f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
                                          CType(f.AcceptButton, Button).PerformClick()
                                      End If
                                  End Sub)
    End Sub
    Public Function fncMsg(ByVal intNo As Integer) As String
        Return fncSQL("SELECT msgtx FROM msg WHERE msgno = " & intNo)
    End Function
End Module
