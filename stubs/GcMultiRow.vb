' GrapeCity.Win.MultiRow (グリッド コントロール GcMultiRow とそのテンプレート、セル) の代用。
' 店日別売上表の画面と Template1 が使うメンバーだけを持つ。
Imports System.ComponentModel
Imports System.Linq

Namespace GrapeCity.Win.MultiRow

    Public Enum SelectionActions
        MoveDown
    End Enum

    Public Enum EditMode
        EditOnKeystrokeOrShortcutKey
    End Enum

    Public Structure CellPosition
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellIndex As Integer
        Public Sub New(rowIndex As Integer, cellIndex As Integer)
            Me.RowIndex = rowIndex
            Me.CellIndex = cellIndex
        End Sub
    End Structure

    Public Class CellEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellIndex As Integer
        Public ReadOnly Property CellName As String
        Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String)
            Me.RowIndex = rowIndex
            Me.CellIndex = cellIndex
            Me.CellName = cellName
        End Sub
    End Class

    Public Class ShortcutKeyManager
        Friend ReadOnly 登録 As New Dictionary(Of Keys, SelectionActions)
        Public Sub Register(action As SelectionActions, key As Keys)
            登録(key) = action
        End Sub
    End Class

    Public Class Cell
        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property [ReadOnly] As Boolean
        Friend Owner As Section
        Friend 元Y, 元H As Integer                  ' テンプレート上の上端と高さ (VerticalResize の基準)
        Private mValue As Object
        Private mVisible As Boolean = True

        Public Property Value As Object
            Get
                Return mValue
            End Get
            Set(v As Object)
                mValue = v
                再描画()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(v As Boolean)
                mVisible = v
                再描画()
            End Set
        End Property

        ' このセルと同じ段 (テンプレート上で上端が同じ) のセルの高さを offset 変え、その段より下の
        ' セルを offset 動かす。行の高さも offset 変わる。
        Public Sub VerticalResize(offset As Integer)
            For Each c In Owner.Cells
                If c.元Y = 元Y Then
                    c.Size = New Size(c.Size.Width, c.Size.Height + offset)
                ElseIf c.元Y >= 元Y + 元H Then
                    c.Location = New Point(c.Location.X, c.Location.Y + offset)
                End If
            Next
            Owner.Height += offset
            If Owner.Grid IsNot Nothing Then Owner.Grid.再配置()
        End Sub

        Private Sub 再描画()
            If Owner IsNot Nothing AndAlso Owner.Grid IsNot Nothing Then Owner.Grid.Invalidate()
        End Sub

        Friend Function 複製(row As Row) As Cell
            Dim c = CType(MemberwiseClone(), Cell)
            c.Owner = row
            c.元Y = Location.Y
            c.元H = Size.Height
            Return c
        End Function

        Friend Function 値文字() As String
            If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
            Return CStr(Value)
        End Function

        Friend Overridable Function 表示文字() As String
            Return 値文字()
        End Function

        Friend Overridable Function 文字配置() As StringAlignment
            Return StringAlignment.Center
        End Function

        Friend Overridable Function 背景色() As Color
            Return SystemColors.Window
        End Function

        Friend Overridable Sub 確定(text As String)
            Value = text
        End Sub
    End Class

    Public Class TextBoxCell
        Inherits Cell
    End Class

    Public Class NumericUpDownCell
        Inherits Cell
        Public Property DecimalPlaces As Integer
        Public Property ThousandsSeparator As Boolean

        Friend Overrides Function 表示文字() As String
            If Not IsNumeric(Value) Then Return 値文字()
            Return Format(CDec(Value), If(ThousandsSeparator, "#,##0", "0") & If(DecimalPlaces > 0, "." & New String("0"c, DecimalPlaces), ""))
        End Function

        Friend Overrides Function 文字配置() As StringAlignment
            Return StringAlignment.Far
        End Function

        Friend Overrides Sub 確定(text As String)
            If IsNumeric(text) Then Value = CDec(text)
        End Sub
    End Class

    Public Class ColumnHeaderCell
        Inherits Cell
        Friend Overrides Function 背景色() As Color
            Return SystemColors.Control
        End Function
    End Class

    Public Class Section
        Public Property Index As Integer
        Public ReadOnly Property Cells As New List(Of Cell)
        Public Property Height As Integer
        Friend Grid As GcMultiRow
    End Class

    Public Class Row
        Inherits Section
    End Class

    Public Class ColumnHeaderSection
        Inherits Section
    End Class

    Public Class Template
        Inherits Component
        Public Property Row As New Row
        Public ReadOnly Property ColumnHeaders As New List(Of ColumnHeaderSection)
        Public Property Width As Integer
    End Class

    Public Class GcMultiRow
        Inherits Control
        Implements IMessageFilter
        ''' <summary>
        ''' In this stub these three switches are only stored and change nothing: no new-row line is
        ''' shown and the user cannot delete or resize rows. In the library they turn those user
        ''' actions on.
        ''' </summary>
        Public Property AllowUserToAddRows As Boolean
        Public Property AllowUserToDeleteRows As Boolean
        Public Property AllowUserToResize As Boolean
        Public Property EditMode As EditMode
        Public ReadOnly Property ShortcutKeyManager As New ShortcutKeyManager
        Public Event CellLeave As EventHandler(Of CellEventArgs)

        Private mTemplate As Template
        Private ReadOnly mRows As New List(Of Row)
        Private mCur As CellPosition
        Private mFreeze As Integer
        Private mX, mY As Integer                   ' スクロール量 (ピクセル)
        Private mEditing As Boolean
        Private WithEvents mV As New VScrollBar With {.Dock = DockStyle.Right, .SmallChange = 20}
        Private WithEvents mH As New HScrollBar With {.Dock = DockStyle.Bottom, .SmallChange = 20}
        Private WithEvents mEdit As New TextBox With {.BorderStyle = BorderStyle.None, .Visible = False}
        Private ReadOnly mFmt As New StringFormat With {.LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap}

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
            Font = New Font("ＭＳ ゴシック", 9)
            Controls.AddRange({mEdit, mV, mH})
            Application.AddMessageFilter(Me)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            Application.RemoveMessageFilter(Me)
            MyBase.Dispose(disposing)
        End Sub

        Public Property Template As Template
            Get
                Return mTemplate
            End Get
            Set(v As Template)
                mTemplate = v
                RowCount = 0
            End Set
        End Property

        ' 行はテンプレートの行のセルを写して作る。
        Public Property RowCount As Integer
            Get
                Return mRows.Count
            End Get
            Set(v As Integer)
                mRows.Clear()
                For i = 0 To v - 1
                    Dim r As New Row With {.Index = i, .Height = mTemplate.Row.Height, .Grid = Me}
                    For Each c In mTemplate.Row.Cells
                        r.Cells.Add(c.複製(r))
                    Next
                    mRows.Add(r)
                Next
                再配置()
            End Set
        End Property

        Default Public ReadOnly Property Item(rowIndex As Integer, cellName As String) As Cell
            Get
                Return mRows(rowIndex).Cells.Find(Function(c) c.Name = cellName)
            End Get
        End Property

        Public ReadOnly Property CurrentRow As Row
            Get
                Return mRows(mCur.RowIndex)
            End Get
        End Property

        Public Property CurrentCellPosition As CellPosition
            Get
                Return mCur
            End Get
            Set(v As CellPosition)
                編集終了(True)
                mCur = v
                見える位置へ()
            End Set
        End Property

        ' このセル番号のセルの左端より左は横スクロールしない。
        Public Property FreezeLeftCellIndex As Integer
            Get
                Return mFreeze
            End Get
            Set(v As Integer)
                mFreeze = v
                再配置()
            End Set
        End Property

        Public Sub CommitEdit()
            If mEditing Then 現セル().確定(mEdit.Text)
        End Sub

        Private Function 現セル() As Cell
            Return mRows(mCur.RowIndex).Cells(mCur.CellIndex)
        End Function

        Private Function 固定幅() As Integer
            Return mTemplate.Row.Cells(mFreeze).Location.X
        End Function

        Private Function 見出し高() As Integer
            Return mTemplate.ColumnHeaders.Sum(Function(s) s.Height)
        End Function

        Private Function 表示幅() As Integer
            Return ClientSize.Width - mV.Width
        End Function

        Private Function 表示高() As Integer
            Return ClientSize.Height - mH.Height
        End Function

        Private Function 行上端(rowIndex As Integer) As Integer
            Return mRows.Take(rowIndex).Sum(Function(r) r.Height)
        End Function

        ' スクロール バーと編集中のテキスト ボックスを今の配置に合わせ、描き直す。
        Friend Sub 再配置()
            If mTemplate Is Nothing Then Return
            Dim 全高 = 行上端(mRows.Count), 窓高 = Math.Max(1, 表示高() - 見出し高())
            Dim 全幅 = mTemplate.Width - 固定幅(), 窓幅 = Math.Max(1, 表示幅() - 固定幅())
            mY = Math.Max(0, Math.Min(mY, 全高 - 窓高))
            mX = Math.Max(0, Math.Min(mX, 全幅 - 窓幅))
            mV.Maximum = Math.Max(0, 全高 - 1)
            mV.LargeChange = 窓高
            mV.Value = mY
            mH.Maximum = Math.Max(0, 全幅 - 1)
            mH.LargeChange = 窓幅
            mH.Value = mX
            If mEditing Then
                Dim c = 現セル()
                mEdit.Bounds = Rectangle.Inflate(New Rectangle(c.Location.X - If(c.Location.X >= 固定幅(), mX, 0),
                    見出し高() - mY + 行上端(mCur.RowIndex) + c.Location.Y, c.Size.Width, c.Size.Height), -2, -3)
            End If
            Invalidate()
        End Sub

        Private Sub 見える位置へ()
            Dim c = 現セル(), 上 = 行上端(mCur.RowIndex) + c.Location.Y, 窓高 = 表示高() - 見出し高()
            If 上 < mY Then
                mY = 上
            ElseIf 上 + c.Size.Height > mY + 窓高 Then
                mY = 上 + c.Size.Height - 窓高
            End If
            If c.Location.X >= 固定幅() AndAlso c.Location.X - mX < 固定幅() Then
                mX = c.Location.X - 固定幅()
            ElseIf c.Location.X + c.Size.Width - mX > 表示幅() Then
                mX = c.Location.X + c.Size.Width - 表示幅()
            End If
            再配置()
        End Sub

        Private Sub mV_ValueChanged(sender As Object, e As EventArgs) Handles mV.ValueChanged
            mY = mV.Value
            再配置()
        End Sub

        Private Sub mH_ValueChanged(sender As Object, e As EventArgs) Handles mH.ValueChanged
            mX = mH.Value
            再配置()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            再配置()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            mY -= e.Delta * 60 \ 120                 ' 1 ノッチで 3 段
            再配置()
        End Sub

        ' mono はホイールをフォーカスのあるトップレベルのウィンドウへ送るので、ポインタがこの上にあれば
        ' ここで受け取る。
        Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> &H20A OrElse Not Visible OrElse Not ClientRectangle.Contains(PointToClient(MousePosition)) Then Return False
            OnMouseWheel(New MouseEventArgs(MouseButtons.None, 0, 0, 0, CInt((m.WParam.ToInt64() << 32) >> 48)))
            Return True
        End Function

        ' 固定部分 (横スクロールしない) とスクロールする部分を、それぞれ切り抜いて描く。
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If mTemplate Is Nothing Then Return
            Dim g = e.Graphics, 固定 = 固定幅(), 見 = 見出し高(), 高 = 表示高()
            For 区 = 0 To 1
                Dim dx = If(区 = 0, 0, -mX), 左 = If(区 = 0, 0, 固定), 右 = If(区 = 0, 固定, 表示幅())
                g.SetClip(Rectangle.FromLTRB(左, 0, 右, 見))
                Dim y = 0
                For Each s In mTemplate.ColumnHeaders
                    描く(g, s, dx, y, -1)
                    y += s.Height
                Next
                g.SetClip(Rectangle.FromLTRB(左, 見, 右, 高))
                y = 見 - mY
                For Each r In mRows
                    If y < 高 AndAlso y + r.Height > 見 Then 描く(g, r, dx, y, r.Index)
                    y += r.Height
                Next
            Next
            g.ResetClip()
            g.DrawLine(Pens.DimGray, 固定, 0, 固定, 高)
        End Sub

        Private Sub 描く(g As Graphics, s As Section, dx As Integer, dy As Integer, rowIndex As Integer)
            For i = 0 To s.Cells.Count - 1
                Dim c = s.Cells(i)
                If Not 選べる(c) Then Continue For
                Dim 枠 As New Rectangle(c.Location.X + dx, c.Location.Y + dy, c.Size.Width, c.Size.Height)
                Using b As New SolidBrush(If(rowIndex = mCur.RowIndex AndAlso i = mCur.CellIndex, Color.LightSkyBlue, c.背景色()))
                    g.FillRectangle(b, 枠)
                End Using
                mFmt.Alignment = c.文字配置()
                g.DrawString(c.表示文字(), Font, Brushes.Black, Rectangle.Inflate(枠, -2, 0), mFmt)
                g.DrawRectangle(Pens.DarkGray, 枠)
            Next
        End Sub

        Private Function 選べる(c As Cell) As Boolean
            Return c.Visible AndAlso c.Size.Height > 0
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            If mTemplate Is Nothing OrElse e.Y < 見出し高() Then Return
            Dim x = If(e.X < 固定幅(), e.X, e.X + mX), y = e.Y - 見出し高() + mY
            For Each r In mRows
                If y < r.Height Then
                    Dim i = r.Cells.FindIndex(Function(c) 選べる(c) AndAlso New Rectangle(c.Location, c.Size).Contains(x, y))
                    If i >= 0 Then 移動(r.Index, i)
                    Return
                End If
                y -= r.Height
            Next
        End Sub

        ' 全行のセルを一列に並べた順で step ずつ進み、最初の表示されているセルへ移る。
        ' Tab は ±1、上下はセル数 (次の行の同じセル)。
        Private Sub 探す(stepCount As Integer)
            Dim n = mTemplate.Row.Cells.Count, k = mCur.RowIndex * n + mCur.CellIndex + stepCount
            Do While k >= 0 AndAlso k < mRows.Count * n
                If 選べる(mRows(k \ n).Cells(k Mod n)) Then 移動(k \ n, k Mod n) : Exit Do
                k += stepCount
            Loop
        End Sub

        ' 同じ段の左 (d = -1) か右 (d = 1) で一番近いセルへ移る。
        Private Sub 左右(d As Integer)
            Dim cells = mRows(mCur.RowIndex).Cells, 今 = 現セル(), 先 = -1, 距離 = Integer.MaxValue
            For i = 0 To cells.Count - 1
                Dim c = cells(i), 差 = (c.Location.X - 今.Location.X) * d
                If 選べる(c) AndAlso c.Location.Y < 今.Location.Y + 今.Size.Height AndAlso 今.Location.Y < c.Location.Y + c.Size.Height AndAlso 差 > 0 AndAlso 差 < 距離 Then
                    先 = i
                    距離 = 差
                End If
            Next
            If 先 >= 0 Then 移動(mCur.RowIndex, 先)
        End Sub

        ' 離れるセルの CellLeave を (CurrentRow がまだその行で、編集中のまま) 起こし、編集を確定して閉じてから移る。
        Private Sub 移動(rowIndex As Integer, cellIndex As Integer)
            If rowIndex = mCur.RowIndex AndAlso cellIndex = mCur.CellIndex Then Return
            RaiseEvent CellLeave(Me, New CellEventArgs(mCur.RowIndex, mCur.CellIndex, 現セル().Name))
            編集終了(True)
            mCur = New CellPosition(rowIndex, cellIndex)
            見える位置へ()
        End Sub

        Private Sub 編集開始(text As String)
            If 現セル().ReadOnly Then Return
            mEditing = True
            mEdit.TextAlign = If(現セル().文字配置() = StringAlignment.Far, HorizontalAlignment.Right, HorizontalAlignment.Left)
            mEdit.Text = text
            mEdit.SelectionStart = text.Length
            再配置()
            mEdit.Visible = True
            mEdit.Focus()
        End Sub

        Private Sub 編集終了(commit As Boolean)
            If Not mEditing Then Return
            If commit Then CommitEdit()
            mEditing = False
            mEdit.Visible = False
            Focus()
            Invalidate()
        End Sub

        ' 移動と編集のキー。Application.Run のループでは ProcessCmdKey (編集中はテキスト ボックスから
        ' 親のここへ来る) で、mono の DoEvents (ProcessCmdKey を呼ばない) では KeyDown で処理する。
        ' 移動は BeginInvoke で後に回す: mono では先に押されたキーの文字 (WM_CHAR) が後のキーの
        ' KeyDown より後に届くことがあり (SendKeys)、打った文字が入ってから移るようにするため。
        Private Function キー処理(keyData As Keys) As Boolean
            If mRows.Count = 0 Then Return False
            Dim n = mTemplate.Row.Cells.Count, 動作 As Action = Nothing
            If ShortcutKeyManager.登録.ContainsKey(keyData) Then
                If ShortcutKeyManager.登録(keyData) = SelectionActions.MoveDown Then 動作 = Sub() 探す(n)
            Else
                Select Case keyData
                    Case Keys.Tab : 動作 = Sub() 探す(1)
                    Case Keys.Shift Or Keys.Tab : 動作 = Sub() 探す(-1)
                    Case Keys.Down : 動作 = Sub() 探す(n)
                    Case Keys.Up : 動作 = Sub() 探す(-n)
                    Case Keys.Left, Keys.Right
                        If mEditing Then Return False
                        動作 = Sub() 左右(If(keyData = Keys.Left, -1, 1))
                    Case Keys.Escape
                        動作 = Sub() 編集終了(False)
                    Case Keys.F2
                        If mEditing Then Return False
                        編集開始(現セル().値文字())
                        Return True
                    Case Else
                        Return False
                End Select
            End If
            If 動作 IsNot Nothing Then BeginInvoke(動作)
            Return True
        End Function

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Return (keyData <> Keys.F2 AndAlso キー処理(keyData)) OrElse MyBase.ProcessCmdKey(msg, keyData)
        End Function

        ' F2 はここだけで処理する (フォームの KeyPreview が先に見る)。
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            e.Handled = キー処理(e.KeyData)
        End Sub

        Private Sub mEdit_KeyDown(sender As Object, e As KeyEventArgs) Handles mEdit.KeyDown
            e.Handled = キー処理(e.KeyData)
        End Sub

        ' 文字のキーで編集を始める。編集を始めた後にこちらへ届いた文字 (SendKeys が先に送った分) は
        ' テキスト ボックスへ渡す。
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Char.IsControl(e.KeyChar) OrElse mRows.Count = 0 Then Return
            If mEditing Then
                mEdit.SelectedText = e.KeyChar
            Else
                編集開始(e.KeyChar)
            End If
            e.Handled = True
        End Sub
    End Class

End Namespace
