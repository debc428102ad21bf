Imports Npgsql

'****************************************************************************
'* マスター（コード・名称）共通クラス
'* 店舗・部門・担当者・仕入先・メーカー・大分類・分類・クラス・レジ・季節
'****************************************************************************
Public Class clsMaster

  ''' <summary>
  ''' Connection and company code are public fields that must be set before any query; each query
  ''' filters on KAISYA.
  ''' </summary>
  Public mcnnMate As NpgsqlConnection
  Public mobjcommDB As clsCommDB
  Public mintKAISYA As Integer
  ''' <summary>
  ''' The table name is put into the SQL text itself, since a table name cannot be a query
  ''' parameter.
  ''' </summary>
  Protected mstrTable As String

  Public Sub New(ByVal strTable As String)
    mstrTable = strTable
  End Sub

  '******************************************************************************
  '*　機能　　：　コード・名称一覧（CD・NM 列の表へ）
  '******************************************************************************
  Public Overridable Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
    ' dtb must already have at least two columns, in CD then NM order, because fncSQL_Fill copies
    ' values by position.
    Return fncSQL_Fill(dtb, "SELECT CD, NM FROM " & mstrTable & " WHERE KAISYA = @KAISYA ORDER BY CD")
  End Function

  '******************************************************************************
  '*　機能　　：　名称取得（無ければ空文字）
  '******************************************************************************
  Public Function fnc名称_get(ByVal lngCD As Long) As String
    Using cmd As New NpgsqlCommand("SELECT NM FROM " & mstrTable & " WHERE KAISYA = @KAISYA AND CD = @CD", mcnnMate)
      cmd.Parameters.AddWithValue("KAISYA", mintKAISYA)
      cmd.Parameters.AddWithValue("CD", lngCD)
      Dim obj As Object = cmd.ExecuteScalar()
      ' A missing code gives an empty string rather than Nothing.
      Return If(obj Is Nothing, "", CStr(obj))
    End Using
  End Function

  Protected Function fncSQL_Fill(ByVal dtb As DataTable, ByVal strSQL As String) As Boolean
    Using cmd As New NpgsqlCommand(strSQL, mcnnMate)
      ' @KAISYA is bound from mintKAISYA for every statement, so the SQL text supplies the company
      ' filter.
      cmd.Parameters.AddWithValue("KAISYA", mintKAISYA)
      Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
        ' Cleared only after the query has run, so a query that throws leaves the old rows in
        ' place.
        dtb.Clear()
        While rdr.Read()
          Dim drw As DataRow = dtb.NewRow
          For i As Integer = 0 To rdr.FieldCount - 1
            ' Values are copied by column position, so the table needs at least as many columns as
            ' the SELECT, in the same order.
            drw(i) = rdr.GetValue(i)
          Next
          dtb.Rows.Add(drw)
        End While
      End Using
    End Using
    ' False means the query found no rows; errors throw rather than return False.
    Return dtb.Rows.Count > 0
  End Function

End Class

'****************************************************************************
'* その他名マスター
'****************************************************************************
Public Class clsSname
  Inherits clsMaster

  Public Structure udtSNAME
    Public mintKAISYA As Integer
    Public mintMAIN As Integer
    Public mlngSUB As Long
    Public mdecVALUE1 As Decimal
  End Structure
  ''' <summary>
  ''' Single-element array used as a parameter block: the key fields of element 0 are filled in, and
  ''' the result is read back from it.
  ''' </summary>
  Public mudtSNAME(0) As udtSNAME

  Public Sub New()
    MyBase.New("M_SNAME")
  End Sub

  Public Overrides Function fncSQL_DataTable_Index_Get(ByVal dtb As DataTable) As Boolean
    ' Three columns, so dtb needs columns for MAIN, SUB and NM in that order.
    Return fncSQL_Fill(dtb, "SELECT MAIN, SUB, NM FROM M_SNAME WHERE KAISYA = @KAISYA ORDER BY MAIN, SUB")
  End Function

  '******************************************************************************
  '*　機能　　：　その他名取得（mudtSNAME(0) のキーで VALUE1）
  '******************************************************************************
  Public Function fncその他名_get() As Boolean
    ' With on an array element works on the element in place, so the value read below is stored in
    ' the array, not in a copy.
    With mudtSNAME(0)
      Using cmd As New NpgsqlCommand("SELECT VALUE1 FROM M_SNAME WHERE KAISYA = @KAISYA AND MAIN = @MAIN AND SUB = @SUB", mcnnMate)
        ' The company code here is the structure's own mintKAISYA, not the inherited field.
        cmd.Parameters.AddWithValue("KAISYA", .mintKAISYA)
        cmd.Parameters.AddWithValue("MAIN", .mintMAIN)
        cmd.Parameters.AddWithValue("SUB", .mlngSUB)
        Dim obj As Object = cmd.ExecuteScalar()
        ' A missing row returns False and leaves mdecVALUE1 at its previous value.
        If obj Is Nothing Then Return False
        .mdecVALUE1 = CDec(obj)
        Return True
      End Using
    End With
  End Function

End Class

'****************************************************************************
'* 商品マスター（店舗別。商品店舗ロック 1 のとき店舗で絞る）
'****************************************************************************
Public Class clsSyohn
  Inherits clsMaster

  Public Structure udtSYOHN
    Public mintKAISYA As Integer
    Public mintTENPO As Integer
    Public mlngCD As Long
    Public mstrNM As String
    Public mstrHINBAN As String
    Public mintCOLOR As Integer
    Public mintSIZE As Integer
  End Structure
  Public mudtSYOHN(0) As udtSYOHN
  ''' <summary>
  ''' 1 restricts the lookup to mudtSYOHN(0).mintTENPO; any other value searches every store.
  ''' </summary>
  Public mintSyohnTenpoLock As Integer

  Public Sub New()
    MyBase.New("M_SYOHN")
  End Sub

  Public Sub sub商品_Clear_All()
    ' Resets every field to its default (0 or Nothing) before a new lookup.
    mudtSYOHN(0) = New udtSYOHN
  End Sub

  '******************************************************************************
  '*　機能　　：　商品取得（mudtSYOHN(0) のキーで名称・品番・カラー・サイズ）
  '******************************************************************************
  Public Function fnc商品_get() As Boolean
    With mudtSYOHN(0)
      Dim strSQL As String = "SELECT NM, HINBAN, COLOR, SIZE FROM M_SYOHN WHERE KAISYA = @KAISYA AND CD = @CD"
      If mintSyohnTenpoLock = 1 Then strSQL &= " AND TENPO = @TENPO"
      ' Without the store lock, a code held by several stores returns the row of the lowest TENPO,
      ' e.g. stores 3 and 1 give store 1's row.
      Using cmd As New NpgsqlCommand(strSQL & " ORDER BY TENPO LIMIT 1", mcnnMate)
        cmd.Parameters.AddWithValue("KAISYA", .mintKAISYA)
        cmd.Parameters.AddWithValue("CD", .mlngCD)
        cmd.Parameters.AddWithValue("TENPO", .mintTENPO)
        Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
          ' No match returns False and leaves the previous name, part number, colour and size in
          ' the structure.
          If Not rdr.Read() Then Return False
          .mstrNM = rdr.GetString(0)
          .mstrHINBAN = rdr.GetString(1)
          .mintCOLOR = rdr.GetInt32(2)
          .mintSIZE = rdr.GetInt32(3)
          Return True
        End Using
      End Using
    End With
  End Function

End Class

'****************************************************************************
'* 顧客マスター
'****************************************************************************
Public Class clsKmf
  Inherits clsMaster

  ''' <summary>
  ''' Input code and output name for fncKmf_Check, which uses the inherited mintKAISYA.
  ''' </summary>
  Public mlngCd As Long
  Public mstrKmf_Name As String = ""

  Public Sub New()
    MyBase.New("M_KYAKU")
  End Sub

  Public Function fncKmf_Check() As Boolean
    Using cmd As New NpgsqlCommand("SELECT NM FROM M_KYAKU WHERE KAISYA = @KAISYA AND CD = @CD", mcnnMate)
      cmd.Parameters.AddWithValue("KAISYA", mintKAISYA)
      cmd.Parameters.AddWithValue("CD", mlngCd)
      Dim obj As Object = cmd.ExecuteScalar()
      ' The name is cleared for an unknown customer, so a name from an earlier code is not kept.
      mstrKmf_Name = If(obj Is Nothing, "", CStr(obj))
      Return obj IsNot Nothing
    End Using
  End Function

End Class

'****************************************************************************
'* システムマスター（期首月・締日）
'****************************************************************************
Public Class clsSystm
  Inherits clsMaster

  Public Structure udtSYSTM
    Public mintKAISYA As Integer
    Public mintHAJIME As Integer
    Public mintSIME As Integer
  End Structure
  Public mudtSYSTM(0) As udtSYSTM

  Public Sub New()
    MyBase.New("M_SYSTM")
  End Sub

  Public Sub subシステム_Clear_All()
    mudtSYSTM(0) = New udtSYSTM
  End Sub

  Public Function fncシステム_get() As Boolean
    With mudtSYSTM(0)
      Using cmd As New NpgsqlCommand("SELECT HAJIME, SIME FROM M_SYSTM WHERE KAISYA = @KAISYA", mcnnMate)
        cmd.Parameters.AddWithValue("KAISYA", .mintKAISYA)
        Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
          ' No system row for the company returns False and leaves HAJIME and SIME unchanged.
          If Not rdr.Read() Then Return False
          .mintHAJIME = rdr.GetInt32(0)
          .mintSIME = rdr.GetInt32(1)
          Return True
        End Using
      End Using
    End With
  End Function

End Class
