Namespace Frmプリント範囲

  '**** 項目定義（0:タイトル 1-23:各項目） ****
  Public Structure udt項目Data
    ''' <summary>
    ''' Shown as the caption after Trim. The ':' and '*' marks are stripped when the name is used in
    ''' error messages.
    ''' </summary>
    Public mstrName As String
    Public mintFlag As Integer            '0:なし 1:範囲 10/11:自由選択
    ''' <summary>
    ''' mintIndex sets the tab order, with two slots per item. mintTabStop 1 makes the item's boxes
    ''' tab stops.
    ''' </summary>
    Public mintKey, mintPosX, mintPosY, mintIndex, mintTabStop, mintHome, mintOrder, mintNoteFlag As Integer
    Public mstrNoteContents As String
    Public mintToTxtFlag As Integer       '1:From～To
    ''' <summary>
    ''' Used only for item 16 (品番), whose value is text.
    ''' </summary>
    Public mstrInitFrom, mstrInitTo As String
    ''' <summary>
    ''' For numeric items these are both the default text and the inclusive limits checked by
    ''' fnc入力チェック.
    ''' </summary>
    Public mlngInitFrom, mlngInitTo As Long
    ''' <summary>
    ''' mintNnsMaxByte sets the input byte limit and, for non-date items, the box width.
    ''' </summary>
    Public mintNnsMaxByte, mintCopyFlag As Integer
    ''' <summary>
    ''' mstrMemo1 is the guide text shown on the key bar when a box is entered.
    ''' </summary>
    Public mstrMemo1, mstrMemo2 As String
  End Structure

  '**** 起動パラメータ ****
  Public Structure udtCommandData
    Public mstrConnand As String
  End Structure

  '**** チェックボックス・ラジオボタンのグループ定義（選択肢 1-8） ****
  Public Structure udtボックス項目Data
    ''' <summary>
    ''' A group is built only when this is 1.
    ''' </summary>
    Public mintFlag As Integer
    Public mstrGbxNm As String
    Public mintLocationX, mintLocationY, mintSizeWidth, mintSizeHeight As Integer
    ''' <summary>
    ''' The numbered fields 1-8 are read by name through reflection, so renaming one breaks group
    ''' creation and reset.
    ''' </summary>
    Public mblnchkNm1Flag, mblnchkNm2Flag, mblnchkNm3Flag, mblnchkNm4Flag As Boolean
    Public mblnchkNm5Flag, mblnchkNm6Flag, mblnchkNm7Flag, mblnchkNm8Flag As Boolean
    Public mintchkNm1_X, mintchkNm2_X, mintchkNm3_X, mintchkNm4_X, mintchkNm5_X, mintchkNm6_X, mintchkNm7_X, mintchkNm8_X As Integer
    Public mintchkNm1_Y, mintchkNm2_Y, mintchkNm3_Y, mintchkNm4_Y, mintchkNm5_Y, mintchkNm6_Y, mintchkNm7_Y, mintchkNm8_Y As Integer
    Public mstrchkNm1, mstrchkNm2, mstrchkNm3, mstrchkNm4, mstrchkNm5, mstrchkNm6, mstrchkNm7, mstrchkNm8 As String
    Public mblnchkNm1_Chk, mblnchkNm2_Chk, mblnchkNm3_Chk, mblnchkNm4_Chk As Boolean
    Public mblnchkNm5_Chk, mblnchkNm6_Chk, mblnchkNm7_Chk, mblnchkNm8_Chk As Boolean
  End Structure

End Namespace
