' clsYOSAN.mclsYOSAN の代わり（予算 Mate2 の書込み）: 1 日分の予算行を yosan 表へ
' 更新または追加する。
Imports Npgsql

Namespace clsYOSAN
    Public Class mclsYOSAN
        Public Structure udtYOSAN
            Public mlngCD As Long
            Public mdecURIAGE As Decimal
            Public mdecSIIRE As Decimal
            Public mdecARARI As Decimal
            Public mdecZAIKO As Decimal
            Public mdecARITU As Decimal
            Public mdecURIAGE1 As Decimal
            Public mdecSIIRE1 As Decimal
            Public mdecARARI1 As Decimal
            Public mdecZAIKO1 As Decimal
            Public mdecARITU1 As Decimal
            Public mintTNMTNO As Integer
            Public mstrPGMID As String
        End Structure
        Public mudtYOSAN() As udtYOSAN
        Public mcnnMate As NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        Public mintKAISYA, mintTENPO, mintKUBN, mintYMD, mintKISETU, mintYYYYMM As Integer
        Public mlngTANTO As Long
        Private mblnExist As Boolean                        ' fnc予算Mate2_Check_Sub の結果

        Private Const C_KEY As String = " WHERE kaisya = @kaisya AND tenpo = @tenpo AND kubn = @kubn AND cd = @cd AND ymd = @ymd AND kisetu = @kisetu"

        ' キー（会社, 店舗, 区分, CD, 日付, 季節）の予算行があるか。
        Public Function fnc予算Mate2_Check_Sub() As Boolean
            Using cmd = fncCommand("SELECT count(*) FROM yosan" & C_KEY, Nothing)
                mblnExist = cmd.ExecuteScalar() > 0
            End Using
            Return mblnExist
        End Function

        ' 予算行をトランザクションで更新（有る時）または追加（無い時）。intMode は 2 だけが呼ばれる。
        Public Function fnc予算Mate2CreateTransa(ByVal intMode As Integer, ByRef strSQL As String) As Boolean
            If mblnExist Then
                strSQL = "UPDATE yosan SET uriage = @uriage, siire = @siire, arari = @arari, zaiko = @zaiko, aritu = @aritu, " &
                    "uriage1 = @uriage1, siire1 = @siire1, arari1 = @arari1, zaiko1 = @zaiko1, aritu1 = @aritu1, " &
                    "yyyymm = @yyyymm, tnmtno = @tnmtno, pgmid = @pgmid, tanto = @tanto" & C_KEY
            Else
                strSQL = "INSERT INTO yosan (kaisya, tenpo, kubn, cd, ymd, kisetu, uriage, siire, arari, zaiko, aritu, " &
                    "uriage1, siire1, arari1, zaiko1, aritu1, yyyymm, tnmtno, pgmid, tanto) VALUES (@kaisya, @tenpo, @kubn, @cd, @ymd, @kisetu, " &
                    "@uriage, @siire, @arari, @zaiko, @aritu, @uriage1, @siire1, @arari1, @zaiko1, @aritu1, @yyyymm, @tnmtno, @pgmid, @tanto)"
            End If
            Dim trn As NpgsqlTransaction = mcnnMate.BeginTransaction()
            Try
                Using cmd = fncCommand(strSQL, trn)
                    cmd.ExecuteNonQuery()
                End Using
                trn.Commit()
                Return True
            Catch ex As NpgsqlException
                trn.Rollback()
                Return False
            End Try
        End Function

        ' キーと mudtYOSAN(0) の全項目をパラメータにしたコマンド。
        Private Function fncCommand(ByVal strSQL As String, ByVal trn As NpgsqlTransaction) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(strSQL, mcnnMate, trn)
            With cmd.Parameters
                .AddWithValue("kaisya", mintKAISYA) : .AddWithValue("tenpo", mintTENPO) : .AddWithValue("kubn", mintKUBN)
                .AddWithValue("cd", CInt(mudtYOSAN(0).mlngCD)) : .AddWithValue("ymd", mintYMD) : .AddWithValue("kisetu", mintKISETU)
                .AddWithValue("uriage", mudtYOSAN(0).mdecURIAGE) : .AddWithValue("siire", mudtYOSAN(0).mdecSIIRE)
                .AddWithValue("arari", mudtYOSAN(0).mdecARARI) : .AddWithValue("zaiko", mudtYOSAN(0).mdecZAIKO)
                .AddWithValue("aritu", mudtYOSAN(0).mdecARITU) : .AddWithValue("uriage1", mudtYOSAN(0).mdecURIAGE1)
                .AddWithValue("siire1", mudtYOSAN(0).mdecSIIRE1) : .AddWithValue("arari1", mudtYOSAN(0).mdecARARI1)
                .AddWithValue("zaiko1", mudtYOSAN(0).mdecZAIKO1) : .AddWithValue("aritu1", mudtYOSAN(0).mdecARITU1)
                .AddWithValue("yyyymm", mintYYYYMM) : .AddWithValue("tnmtno", mudtYOSAN(0).mintTNMTNO)
                .AddWithValue("pgmid", mudtYOSAN(0).mstrPGMID) : .AddWithValue("tanto", CInt(mlngTANTO))
            End With
            Return cmd
        End Function
    End Class
End Namespace
