Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal


Public Module ModH5015SK_Main
    Public gdtbZaiko As DataTable
    Public gdtbWeekly As DataTable
    ''' <summary>
    ''' Needs a primary key on the date before clsWeekly.Add runs, because Add searches it with
    ''' Rows.Find.
    ''' </summary>
    Public gdtbKyaku As DataTable    '本日の客数テーブル
    Public gstrdateYMD As String
    Public gstrTenmtk As String
    Public gstrBmnmtk As String
    Public gstrKbnmtk As String
    Public Const C_DTBKYAKU = "DTBKYAKU"        '本日の客数テーブル
    Public gdtbSyohinCode As DataTable
    ''' <summary>
    ''' Searched by ZDATE in clsWeekly.Add, so it needs a primary key on the date as well.
    ''' </summary>
    Public gdtbZ_Kyaku As DataTable
    Structure CondType
        Public TenCode As String
        Public BmnCode As String
        Public StrDate As String
        Public EndDate As String
        Public RIDate As String
        Public RIZDate As String
    End Structure

End Module
