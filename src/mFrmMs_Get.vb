Imports Npgsql

'****************************************************************************
'* マスター取得画面（この画面では接続を受け取るだけで表示しない）
'****************************************************************************
Public Class mFrmMs_Get
  Inherits Form

  ''' <summary>
  ''' Set from outside; nothing in this class opens, reads or closes this connection.
  ''' </summary>
  Public mcnnMate As NpgsqlConnection

End Class
