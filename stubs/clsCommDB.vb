' clsCommDB.mclsCommDB の代わり（共通 DB オブジェクト gobjCommDB）: Mate DB の接続、
' メッセージの読込み、書出し先を選ぶ保存ダイアログと Shift_JIS の行書込み。
Imports Npgsql

Namespace clsCommDB
    Public Class mclsCommDB
        Public mcnnMate As NpgsqlConnection                 ' Sub Main が開いて渡す
        Public mstrMsg_1 As String
        Public mstrMsg_2 As String
        Public mstrCSV_Write_Title As String
        Public mstrCSV_Write_Path As String                 ' 開始フォルダ、選択後は選んだフォルダ
        Public mstrCSV_Write_Name As String
        Public mstrCSV_Write_Filter As String
        Public mstrCSV_Write_Filter_Chk As String           ' ".CSV" / ".PDF"
        Public mstrCSV_Write_File_Name As String
        Public mintCSV_Write_Status As Integer              ' 0 選択 1 取消 2 拡張子違い 9 エラー

        ' メッセージ n1, n2 を mstrMsg_1, mstrMsg_2 へ。両方あれば True。
        Public Function FncGET_MSG(ByVal n1 As Integer, ByVal n2 As Integer) As Boolean
            mstrMsg_1 = fncMsg(n1)
            mstrMsg_2 = fncMsg(n2)
            Return mstrMsg_1 IsNot Nothing AndAlso mstrMsg_2 IsNot Nothing
        End Function

        Private Function fncMsg(ByVal intNo As Integer) As String
            Using cmd As New NpgsqlCommand("SELECT msgtx FROM msg WHERE msgno = @msgno", mcnnMate)
                cmd.Parameters.AddWithValue("msgno", intNo)
                Return cmd.ExecuteScalar()                  ' 無ければ Nothing
            End Using
        End Function

        ' 保存ダイアログで書出し先を選ばせる。
        Public Function pfcCSV_Write_Main() As Integer
            Try
                Using dlg As New SaveFileDialog
                    dlg.Title = mstrCSV_Write_Title
                    dlg.InitialDirectory = mstrCSV_Write_Path
                    dlg.FileName = mstrCSV_Write_Name
                    dlg.Filter = mstrCSV_Write_Filter
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 1
                    Else
                        mstrCSV_Write_File_Name = dlg.FileName
                        mstrCSV_Write_Path = IO.Path.GetDirectoryName(dlg.FileName)
                        mintCSV_Write_Status = If(String.Compare(IO.Path.GetExtension(dlg.FileName), mstrCSV_Write_Filter_Chk, True) = 0, 0, 2)
                    End If
                End Using
            Catch ex As Exception
                mintCSV_Write_Status = 9
            End Try
            Return mintCSV_Write_Status
        End Function

        ' strItem を 1 行として Shift_JIS で書く（blnAppend = False なら新しいファイル）。
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strItem As String) As Boolean
            If Not strItem.EndsWith(vbCrLf) Then strItem &= vbCrLf
            Try
                Using sw As New IO.StreamWriter(mstrCSV_Write_File_Name, blnAppend, Text.Encoding.GetEncoding("Shift_JIS"))
                    sw.Write(strItem)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
