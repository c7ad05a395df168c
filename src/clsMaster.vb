'******************************************************************************
'処 理 名：マスタークラス
'処理説明：各マスターは起動時に接続（mcnnMate）と共通クラス（mobjcommDB）を受け取る
'******************************************************************************
Public Class clsMaster
    ''' <summary>
    ''' Connection that every master subclass runs its queries on. It must be assigned before any
    ''' query method is called, because nothing in these classes creates or opens it.
    ''' </summary>
    Public mcnnMate As Npgsql.NpgsqlConnection
    Public mobjcommDB As clsCommDB

    ' 先頭行の先頭列（無ければ Nothing）
    Protected Function fncScalar_Get(ByVal strSQL As String, ByVal ParamArray objPara() As Object) As Object
        Using cmd As New Npgsql.NpgsqlCommand(strSQL, mcnnMate)
            For intI As Integer = 0 To objPara.Length - 1
                ' Parameters are named p0, p1, … by argument position, so the SQL must use @p0,
                ' @p1 in the same order as the arguments. In the tenpo query, intKaisya binds to
                ' @p0 and lngTenpo to @p1.
                cmd.Parameters.AddWithValue("p" & intI, objPara(intI))
            Next
            ' Returns Nothing when the query yields no row. The callers below rely on this to tell
            ' "not found" apart.
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Class

''' <summary>店舗マスター</summary>
Public Class clsTenpo
    Inherits clsMaster
    ''' <summary>店舗名（無ければ空）</summary>
    Public Function fnc店舗名_Get(ByVal intKaisya As Integer, ByVal lngTenpo As Long) As String
        Dim obj As Object = fncScalar_Get("SELECT tenpo_nm FROM tenpo WHERE kaisya = @p0 AND tenpo = @p1", intKaisya, lngTenpo)
        ' A shop that is not in the table gives an empty string rather than Nothing, so callers
        ' can display the result directly.
        Return If(obj Is Nothing, "", CStr(obj))
    End Function
End Class

''' <summary>担当者マスター</summary>
Public Class clsTanto
    Inherits clsMaster
    ''' <summary>担当者がマスターにあれば True</summary>
    Public Function fnc担当者_Chk(ByVal intKaisya As Integer, ByVal lngTanto As Long) As Boolean
        ' Only the existence of a row matters here; the selected tanto value itself is discarded.
        Return fncScalar_Get("SELECT tanto FROM tanto WHERE kaisya = @p0 AND tanto = @p1", intKaisya, lngTanto) IsNot Nothing
    End Function
End Class

Public Class clsDbnri
    Inherits clsMaster
End Class
Public Class clsBunri
    Inherits clsMaster
End Class
Public Class clsBumon
    Inherits clsMaster
End Class
Public Class clsSiire
    Inherits clsMaster
End Class
Public Class clsMaker
    Inherits clsMaster
End Class
Public Class clsClass
    Inherits clsMaster
End Class
Public Class clsSyohn
    Inherits clsMaster
End Class
Public Class clsKmf
    Inherits clsMaster
End Class
Public Class clsRegmf
    Inherits clsMaster
End Class

''' <summary>マスター検索画面（起動時に接続のみ受け取る）</summary>
Public Class FrmMs_Get
    Inherits Form
    Public mcnnMate As Npgsql.NpgsqlConnection
End Class

''' <summary>システムマスター（会社ごとの期首月・締日）</summary>
Public Class clsSystm
    Inherits clsMaster
    ''' <summary>
    ''' fncシステム_get reads and writes only element 0. subシステム_Clear_All must run first to allocate
    ''' the array, and the caller then sets mintKAISYA on element 0 before reading.
    ''' </summary>
    Public mudtSYSTM() As SYSTM_Data

    Public Structure SYSTM_Data
        Public mintKAISYA As Integer
        Public mintHAJIME As Integer                                '期首月
        Public mintSIME As Integer                                  '締日（0 は月末）
    End Structure

    Public Sub subシステム_Clear_All()
        ' ReDim without Preserve drops any earlier rows and leaves one element with every field at
        ' zero.
        ReDim mudtSYSTM(0)
    End Sub

    ''' <summary>mudtSYSTM(0).mintKAISYA の会社の期首月・締日を読む。無ければ False</summary>
    Public Function fncシステム_get() As Boolean
        Using cmd As New Npgsql.NpgsqlCommand("SELECT hajime, sime FROM systm WHERE kaisya = @kaisya", mcnnMate)
            cmd.Parameters.AddWithValue("kaisya", mudtSYSTM(0).mintKAISYA)
            Using dr As Npgsql.NpgsqlDataReader = cmd.ExecuteReader()
                ' When the company has no row, False is returned and HAJIME and SIME keep their
                ' previous values, which are zero after a Clear_All.
                If dr.Read() = False Then Return False
                ' Columns are read by position: 0 is hajime and 1 is sime, matching the SELECT
                ' list order.
                mudtSYSTM(0).mintHAJIME = dr.GetInt32(0)
                mudtSYSTM(0).mintSIME = dr.GetInt32(1)
            End Using
        End Using
        Return True
    End Function
End Class

''' <summary>名称マスター（MAIN 5 が時間帯：SUB が時間帯番号、VALUE1～VALUE2 が時刻）</summary>
Public Class clsSname
    Inherits clsMaster
    ''' <summary>
    ''' Company code used as the filter by fncSQL_DataTable_Index_Get; set it before loading.
    ''' </summary>
    Public mintKaisya As Integer

    ''' <summary>会社の名称マスターを MAIN, SUB, VALUE1, VALUE2 の表に読む</summary>
    Public Sub fncSQL_DataTable_Index_Get(ByVal dtb As DataTable)
        ' The quoted aliases fix the column names to the upper-case MAIN, SUB, VALUE1 and VALUE2
        ' that FncSNAME_DataTable_Get_1 filters and reads.
        Using da As New Npgsql.NpgsqlDataAdapter("SELECT main AS ""MAIN"", sub AS ""SUB"", value1 AS ""VALUE1"", value2 AS ""VALUE2"" FROM sname WHERE kaisya = @kaisya ORDER BY main, sub", mcnnMate)
            da.SelectCommand.Parameters.AddWithValue("kaisya", mintKaisya)
            ' Fill adds rows to whatever dtb already holds, so pass an empty table to get only
            ' this company's rows.
            da.Fill(dtb)
        End Using
    End Sub

    ''' <summary>時間帯ごとに集計値 0 の行をメイン表に入れる（全時間帯）</summary>
    Public Sub FncSNAME_DataTable_Get_1(ByVal dtbMain As DataTable)
        Dim dtbSname As New DataTable
        fncSQL_DataTable_Index_Get(dtbSname)
        For Each dRow As DataRow In dtbSname.Select("MAIN = 5")
            ' dtbMain must already define the TZONE and TZONE_NM columns. Every other column of
            ' the new row keeps the default dtbMain gives it.
            Dim mrowDATA As DataRow = dtbMain.NewRow
            mrowDATA.Item("TZONE") = dRow.Item("SUB")
            ' The display label joins the two values with a hyphen; for example, VALUE1 9 and
            ' VALUE2 10 give "9-10".
            mrowDATA.Item("TZONE_NM") = CStr(dRow.Item("VALUE1")) & "-" & CStr(dRow.Item("VALUE2"))
            dtbMain.Rows.Add(mrowDATA)
        Next
    End Sub
End Class
