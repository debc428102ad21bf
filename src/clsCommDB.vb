Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Npgsql

'****************************************************************************
'* 共通オブジェクト（共通設定・データベース・メッセージ・ログ・ファイル書出し）
'****************************************************************************
Public Class clsCommDB

  '**** 共通設定ファイル ****
  Private Const mstr共通設定_File As String = "\INI\COMMON.xml"
  ''' <summary>
  ''' One Shift_JIS encoding is shared by the settings file, the log and the output files, so all of
  ''' them use the same byte layout.
  ''' </summary>
  Private ReadOnly mencSJIS As Encoding = Encoding.GetEncoding("Shift_JIS")

  ''' <summary>
  ''' Program folder. It prefixes the settings file path and is the base for relative paths in
  ''' fncフルパス, so it must be set before pfc共通開始.
  ''' </summary>
  Public mstrPATH As String = ""
  ''' <summary>
  ''' Holds defaults until pfc共通開始 replaces it with the deserialized file; psb共通終了 writes it back.
  ''' </summary>
  Public Xml初期設定 As New clsXml初期設定
  ''' <summary>
  ''' Opened by pfcDBOpen; every query method here runs on it, so they need a successful pfcDBOpen
  ''' first.
  ''' </summary>
  Public mcnnMate As NpgsqlConnection

  '**** システム日付・連番・メッセージ ****
  Public mintSYSDATE As Integer
  ''' <summary>
  ''' Time as an integer HHMMSS, so leading zeros are lost, e.g. 09:30:05 becomes 93005.
  ''' </summary>
  Public mintSYSDATE_Time As Integer
  Public mintPrintSEQ_999 As Integer
  Public mstrMsg_1 As String = ""

  '**** ファイル保存ダイアログ ****
  Public mstrCSV_Write_Title As String = ""
  Public mstrCSV_Write_Path As String = ""
  Public mstrCSV_Write_Name As String = ""
  Public mstrCSV_Write_Filter As String = ""
  Public mstrCSV_Write_Filter_Chk As String = ""
  Public mstrCSV_Write_File_Name As String = ""
  Public mintCSV_Write_Status As Integer       '0:選択 1:取消 2:拡張子違い 9:書込不可

  '**** 共通設定の項目（要素名は XmlSerializer の要素名） ****
  Public Class clsXml初期設定
    ''' <summary>
    ''' Every setting is a string, so flags such as XmlLOG are compared as text.
    ''' </summary>
    Public Xml会社, Xml店舗, Xml名称, Xml端末, Xml端末名称, Xml担当者, Xml複数起動, Xmlオラクル As String
    Public XmlCSV_READ_PATH, XmlCSV_READ_PATHLast, XmlCSV_READ_Last As String
    Public XmlCSV_WRITE_PATH, XmlCSV_WRITE_PATHLast, XmlCSV_WRITE_Last As String
    Public XmlEXCEL_PATH, XmlPDF_PATH, XmlLOG_PATH, XmlLOG As String
    Public Xml端末Level, Xml担当Level, XmlメンテMode, Xml実行チェック, XmlSuperPassWord As String
    Public XmlPrintNo, Xml検索, Xml処理店舗, Xmlプリンター, Xml週開始曜日, Xml下代表示, XmlTotalPage As String
  End Class

  '******************************************************************************
  '*　機能　　：　共通開始（共通設定ファイルの読込）
  '*　返り値　：　True：読込済
  '******************************************************************************
  Public Function pfc共通開始(ByVal objOwner As Object) As Boolean
    Dim serializer As New XmlSerializer(GetType(clsXml初期設定))
    Try
      ' The path is built by plain concatenation with the constant, which already starts with a
      ' backslash.
      Using sr As New StreamReader(mstrPATH & mstr共通設定_File, mencSJIS)
        ' The whole settings object is replaced, so values set on the old object before this call
        ' are dropped.
        Xml初期設定 = CType(serializer.Deserialize(sr), clsXml初期設定)
      End Using
      Return True
    Catch ex As Exception
      ' A missing or malformed file keeps the previous Xml初期設定 and reports False instead of
      ' throwing.
      Return False
    End Try
  End Function

  '******************************************************************************
  '*　機能　　：　共通終了（共通設定ファイルへの書戻し）
  '******************************************************************************
  Public Sub psb共通終了()
    Dim serializer As New XmlSerializer(GetType(clsXml初期設定))
    ' Overwrites the file (append False) with the current settings; unlike the read, errors here
    ' reach the caller.
    Using sw As New StreamWriter(mstrPATH & mstr共通設定_File, False, mencSJIS)
      serializer.Serialize(sw, Xml初期設定)
    End Using
  End Sub

  '******************************************************************************
  '*　機能　　：　データベース接続（Xmlオラクル の接続文字列）
  '******************************************************************************
  Public Function pfcDBOpen() As Boolean
    Try
      mcnnMate = New NpgsqlConnection(Xml初期設定.Xmlオラクル)
      mcnnMate.Open()
      ' Any failure, from building the connection or from opening it, returns False instead of
      ' throwing.
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  '******************************************************************************
  '*　機能　　：　システム日付・時刻（データベースの時計）
  '******************************************************************************
  Public Sub pfcGetSysdate()
    ' Both values come from the server clock in one statement; now() is fixed for the transaction,
    ' so date and time agree.
    Using cmd As New NpgsqlCommand("SELECT CAST(to_char(now(), 'YYYYMMDD') AS integer), CAST(to_char(now(), 'HH24MISS') AS integer)", mcnnMate)
      Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
        ' The query has no FROM clause, so it yields exactly one row.
        rdr.Read()
        mintSYSDATE = rdr.GetInt32(0)
        mintSYSDATE_Time = rdr.GetInt32(1)
      End Using
    End Using
  End Sub

  '******************************************************************************
  '*　機能　　：　文書管理連番（連番 999）の取得
  '******************************************************************************
  Public Sub pfcGetRrinrSEQ_999()
    ' Each call advances the database sequence and gets a fresh number.
    Using cmd As New NpgsqlCommand("SELECT CAST(nextval('SEQ_PRINT_999') AS integer)", mcnnMate)
      mintPrintSEQ_999 = CInt(cmd.ExecuteScalar())
    End Using
  End Sub

  '******************************************************************************
  '*　機能　　：　メッセージ取得（intMsgNo の文言を mstrMsg_1 へ）
  '*　備　考　：　呼出元は 2 つ目にも同じ番号を渡す
  '******************************************************************************
  Public Function FncGET_MSG(ByVal intMsgNo As Integer, ByVal intMsgNo2 As Integer) As Boolean
    Using cmd As New NpgsqlCommand("SELECT MSG FROM M_MSG WHERE MSGNO = @MSGNO", mcnnMate)
      cmd.Parameters.AddWithValue("MSGNO", intMsgNo)
      Dim obj As Object = cmd.ExecuteScalar()
      ' No matching message clears mstrMsg_1, so the text from an earlier lookup is not left
      ' behind.
      If obj Is Nothing Then
        mstrMsg_1 = ""
        Return False
      End If
      mstrMsg_1 = CStr(obj)
      Return True
    End Using
  End Function

  '******************************************************************************
  '*　機能　　：　ログ出力（XmlLOG が 1 のとき XmlLOG_PATH の日別ファイルへ追記）
  '******************************************************************************
  Public Sub psbログ出力(ByVal strLog As String)
    ' Any value other than the text "1", Nothing included, turns logging off.
    If Xml初期設定.XmlLOG <> "1" Then Exit Sub
    ' An empty log path falls back to the program folder; CreateDirectory does nothing when the
    ' folder already exists.
    Dim strDir As String = fncフルパス(Xml初期設定.XmlLOG_PATH)
    Directory.CreateDirectory(strDir)
    ' One file per day, named LOG plus yyyyMMdd plus .txt; each line is a timestamp, a comma and
    ' the text.
    File.AppendAllText(Path.Combine(strDir, "LOG" & Format(Now, "yyyyMMdd") & ".txt"),
                       Format(Now, "yyyy/MM/dd HH:mm:ss") & "," & strLog & vbCrLf, mencSJIS)
  End Sub

  '******************************************************************************
  '*　機能　　：　保存ファイル選択（ダイアログ）
  '*　備　考　：　結果は mstrCSV_Write_File_Name・mstrCSV_Write_Path・mintCSV_Write_Status
  '******************************************************************************
  Public Sub pfcCSV_Write_Main()
    Using dlg As New SaveFileDialog
      dlg.Title = mstrCSV_Write_Title
      ' Empty or relative paths are resolved against the program folder before the dialog opens.
      dlg.InitialDirectory = fncフルパス(mstrCSV_Write_Path)
      Try
        ' Creating the start folder is best effort; a failure is ignored and the dialog is still
        ' shown.
        Directory.CreateDirectory(dlg.InitialDirectory)
      Catch ex As Exception
      End Try
      dlg.FileName = mstrCSV_Write_Name
      dlg.Filter = mstrCSV_Write_Filter
      If dlg.ShowDialog() <> DialogResult.OK Then
        ' Status 1 is a cancel; the file name and path keep their previous values.
        mintCSV_Write_Status = 1
        Exit Sub
      End If
      mstrCSV_Write_File_Name = dlg.FileName
    End Using
    ' The chosen folder is kept before the extension check, so the next dialog opens there even
    ' after status 2.
    mstrCSV_Write_Path = Path.GetDirectoryName(mstrCSV_Write_File_Name)
    ' Compares the extension with its leading dot and ignores case, so mstrCSV_Write_Filter_Chk
    ' takes a form like .csv, and data.CSV then passes.
    If String.Compare(Path.GetExtension(mstrCSV_Write_File_Name), mstrCSV_Write_Filter_Chk, True) <> 0 Then
      mintCSV_Write_Status = 2
      Exit Sub
    End If
    Try
      ' Opening for write only proves the file can be written; OpenOrCreate leaves an existing
      ' file's content as it is and creates a missing file empty.
      Using fs As New FileStream(mstrCSV_Write_File_Name, FileMode.OpenOrCreate, FileAccess.Write)
      End Using
      mintCSV_Write_Status = 0
    Catch ex As Exception
      mintCSV_Write_Status = 9
    End Try
  End Sub

  '******************************************************************************
  '*　機能　　：　ファイル書込（Shift_JIS、1 行。blnAppend False で新規）
  '******************************************************************************
  Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strData As String) As Boolean
    Try
      ' Each call opens and closes the file for one CRLF-terminated line; blnAppend False
      ' truncates the file first.
      Using sw As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, mencSJIS)
        sw.NewLine = vbCrLf
        sw.WriteLine(strData)
      End Using
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  '**** 相対パスはプログラムのフォルダから ****
  Private Function fncフルパス(ByVal strPath As String) As String
    ' Empty means the program folder itself; with mstrPATH C:\APP, LOG gives C:\APP\LOG and a
    ' rooted D:\LOG is returned unchanged.
    If String.IsNullOrEmpty(strPath) Then Return mstrPATH
    If Path.IsPathRooted(strPath) Then Return strPath
    Return Path.Combine(mstrPATH, strPath)
  End Function

End Class
