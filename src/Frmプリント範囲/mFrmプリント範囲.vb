Imports System.Linq
Imports System.Reflection
Imports Npgsql

Namespace Frmプリント範囲

  '****************************************************************************
  '* プリント範囲（抽出条件の入力画面）
  '* 項目・グループは呼出元の定義（gudt項目Data など）で配置する。
  '* キー：F1-F12 がスロット 1-12、Shift+F1-F12 が 13-24。Fkey(n) が True の時だけ有効。
  '*       3 中止・13 担当者はこの画面で処理し、その他は Frmプリント範囲_Out(n)。
  '* イベント番号（Got・Lost・TxtIn・Txtchg）：
  '*   101 店舗 102 部門 103 仕入先 104 メーカー 105 季節 106 年月 107 日付 108 大分類
  '*   109 分類 110 商品 111 得意先 112 担当者 113 クラス 114 委託 115 レポート 116 レジ
  '*   117 品番 118 カラー 119 サイズ 120-123 年月日１-４
  '****************************************************************************
  Public Class mFrmプリント範囲
    Inherits Form

    '**** 呼出元が設定 ****
    Public mcnnMate As NpgsqlConnection
    ''' <summary>
    ''' Supplies the system date used for date defaults. When it is left Nothing, the date items
    ''' start empty.
    ''' </summary>
    Public gobjCommDB As clsCommDB
    Public mstr画面定義_File As String
    Public gudtCommandData() As udtCommandData
    Public gudtチェックボックス項目Data() As udtボックス項目Data
    Public gudtラジオボックス項目Data() As udtボックス項目Data
    ''' <summary>
    ''' Holds the item layout for indexes 1-23. Load, reset and every check read it, so the caller
    ''' must assign it and both box arrays before the form loads. These fields are separate from the
    ''' module variables with the same names.
    ''' </summary>
    Public gudt項目Data() As udt項目Data
    ''' <summary>
    ''' Enable flags for key slots 1-24, with index 0 unused. CntFP_cntFkey_Down ignores a slot
    ''' whose flag is False, and subFkey_Function must be called before a change shows on the key
    ''' bar.
    ''' </summary>
    Public Fkey(24) As Boolean
    Public mblnChk_Cancel As Boolean
    ''' <summary>
    ''' Set by fnc全項目チェック. While it is True, entering a box keeps the error text on the key bar
    ''' instead of the item's guide text.
    ''' </summary>
    Public mblnERR_On As Boolean              '入力エラーあり
    ''' <summary>
    ''' Staff code changed by sub担当者. Inside this class the name means this field, not the module
    ''' variable of the same name.
    ''' </summary>
    Public glngIni担当者 As Long

    Public CntHP As New cntHaedPanel.cntHeadPanel
    ''' <summary>
    ''' Declared WithEvents so that its cntFkey_Down event reaches CntFP_cntFkey_Down through the
    ''' Handles clause.
    ''' </summary>
    Public WithEvents CntFP As New cntFkeyPanel.cntFkeyPanel

    ''' <summary>
    ''' ShownGo and then Disp_New_Go are raised when the form is shown. Disp_New_Go is raised again
    ''' after a reset by slot 3.
    ''' </summary>
    Public Event Frmプリント範囲_ShownGo()
    Public Event Frmプリント範囲_Disp_New_Go()
    ''' <summary>
    ''' Out carries the key slot number 1-24. The text events carry an item's event number, and the
    ''' box events carry a choice number 1-8.
    ''' </summary>
    Public Event Frmプリント範囲_Out(ByVal e As Integer)
    Public Event Frmプリント範囲_TxtIn(ByVal e As Integer)
    Public Event Frmプリント範囲_Lost(ByVal e As Integer)
    Public Event Frmプリント範囲_Got(ByVal e As Integer)
    Public Event Frmプリント範囲_Txtchg(ByVal e As Integer)
    Public Event Frmプリント範囲_Rbn1Chg(ByVal e As Integer)
    Public Event Frmプリント範囲_Rbn2Chg(ByVal e As Integer)
    Public Event Frmプリント範囲_Rbn3Chg(ByVal e As Integer)
    Public Event Frmプリント範囲_Chk1Chg(ByVal e As Integer)
    Public Event Frmプリント範囲_Chk2chg(ByVal e As Integer)

    '**** 入力欄（項目 1-23） ****
    Public txt店舗From, txt店舗To, txt年月From, txt年月To, txt日付From, txt日付To, txt大分類From, txt大分類To As New NnsTextBox.NnsTextBox
    Public txt分類From, txt分類To, txt部門From, txt部門To, txt仕入先From, txt仕入先To, txtメーカーFrom, txtメーカーTo As New NnsTextBox.NnsTextBox
    Public txt商品From, txt商品To, txt得意先From, txt得意先To, txt担当者From, txt担当者To, txtクラスFrom, txtクラスTo As New NnsTextBox.NnsTextBox
    Public txt委託From, txt委託To, txtレポートFrom, txtレポートTo, txtレジFrom, txtレジTo, txt品番From, txt品番to As New NnsTextBox.NnsTextBox
    Public txtカラーFrom, txtカラーTo, txtサイズFrom, txtサイズTo, txt季節From, txt季節To As New NnsTextBox.NnsTextBox
    Public txt年月日From, txt年月日To, txt年月日２From, txt年月日２To, txt年月日３From, txt年月日３To, txt年月日４From, txt年月日４To As New NnsTextBox.NnsTextBox
    Public lbl店舗, lbl年月, lbl日付, lbl部門, lbl仕入先, lblメーカー, lbl商品, lbl得意先 As New Label
    Public lbl店舗NmFrom, lbl店舗NmTo, lbl部門NmFrom, lbl部門NmTo, lbl仕入先NmFrom, lbl仕入先NmTo As New Label
    Public lblメーカーNmFrom, lblメーカーNmTo, lbl商品NmFrom, lbl商品NmTo, lbl得意先NmFrom, lbl得意先NmTo As New Label

    '**** 自由選択 ****
    Public gFrm店舗選択 As New mFrm自由選択("店舗")
    Public gFrm部門選択 As New mFrm自由選択("部門")
    Public gFrm仕入選択 As New mFrm自由選択("仕入先")
    Public gFrmメーカー選択 As New mFrm自由選択("メーカー")
    Public gFrm季節選択 As New mFrm自由選択("季節")

    '**** ラジオボタン・チェックボックス（グループ, 選択肢） ****
    Public rbn1_1, rbn1_2, rbn1_3, rbn3_1, rbn3_2 As New RadioButton
    ''' <summary>
    ''' Indexed by (group, choice), with row and column 0 unused. Only enabled choices get a
    ''' control, so all other cells stay Nothing.
    ''' </summary>
    Private mrbn(3, 8) As RadioButton
    Private mchk(2, 8) As CheckBox

    ''' <summary>
    ''' Parallel arrays indexed by item 1-23, with slot 0 unused. Name labels are filled only for
    ''' items 1 and 6-10.
    ''' </summary>
    Private mtxtFrom(), mtxtTo() As NnsTextBox.NnsTextBox
    Private mlblCap(), mlblNmFrom(), mlblNmTo(), mlblKara(23) As Label
    Private mcmdFree(23) As Button
    ''' <summary>
    ''' Maps an item index to the event number passed to Got, Lost, TxtIn and Txtchg. For example,
    ''' item 2 (年月) raises 106 and item 19 (季節) raises 105.
    ''' </summary>
    Private ReadOnly mintCode() As Integer = {0, 101, 106, 107, 108, 109, 102, 103, 104, 110, 111, 112, 113, 114, 115, 116, 117, 118, 119, 105, 120, 121, 122, 123}
    ''' <summary>
    ''' Item indexes that are entered as dates: item 3 and items 20-23. They get a fixed width, a
    ''' 10-character limit, today as the default and a real-date check.
    ''' </summary>
    Private ReadOnly mintDate() As Integer = {3, 20, 21, 22, 23}

    Public Sub New()
      Me.ClientSize = New Size(1016, 690)
      Me.FormBorderStyle = FormBorderStyle.FixedSingle
      Me.MaximizeBox = False
      Me.StartPosition = FormStartPosition.CenterScreen
      Me.KeyPreview = True
      CntHP.SetBounds(0, 0, 1016, 80)
      CntFP.SetBounds(0, 590, 1016, 100)
      Me.Controls.Add(CntHP)
      Me.Controls.Add(CntFP)

      ' The order must follow the item numbering used by gudt項目Data and mintCode. A swap here
      ' would lay out and validate the wrong box.
      mtxtFrom = {Nothing, txt店舗From, txt年月From, txt日付From, txt大分類From, txt分類From, txt部門From, txt仕入先From, txtメーカーFrom,
        txt商品From, txt得意先From, txt担当者From, txtクラスFrom, txt委託From, txtレポートFrom, txtレジFrom, txt品番From, txtカラーFrom,
        txtサイズFrom, txt季節From, txt年月日From, txt年月日２From, txt年月日３From, txt年月日４From}
      mtxtTo = {Nothing, txt店舗To, txt年月To, txt日付To, txt大分類To, txt分類To, txt部門To, txt仕入先To, txtメーカーTo,
        txt商品To, txt得意先To, txt担当者To, txtクラスTo, txt委託To, txtレポートTo, txtレジTo, txt品番to, txtカラーTo,
        txtサイズTo, txt季節To, txt年月日To, txt年月日２To, txt年月日３To, txt年月日４To}
      ' Items without a public caption label get an anonymous one, so every index 1-23 has a
      ' label.
      mlblCap = {Nothing, lbl店舗, lbl年月, lbl日付, New Label, New Label, lbl部門, lbl仕入先, lblメーカー, lbl商品, lbl得意先,
        New Label, New Label, New Label, New Label, New Label, New Label, New Label, New Label, New Label, New Label, New Label, New Label, New Label}
      ReDim mlblNmFrom(23), mlblNmTo(23)
      mlblNmFrom(1) = lbl店舗NmFrom : mlblNmTo(1) = lbl店舗NmTo
      mlblNmFrom(6) = lbl部門NmFrom : mlblNmTo(6) = lbl部門NmTo
      mlblNmFrom(7) = lbl仕入先NmFrom : mlblNmTo(7) = lbl仕入先NmTo
      mlblNmFrom(8) = lblメーカーNmFrom : mlblNmTo(8) = lblメーカーNmTo
      mlblNmFrom(9) = lbl商品NmFrom : mlblNmTo(9) = lbl商品NmTo
      mlblNmFrom(10) = lbl得意先NmFrom : mlblNmTo(10) = lbl得意先NmTo

      For i As Integer = 1 To 23
        ' Copy of the loop counter. The lambdas below capture this per-iteration variable, so each
        ' handler reports its own item and not the counter's final value.
        Dim intItem As Integer = i
        mlblKara(i) = New Label With {.Text = "～", .Visible = False}
        mcmdFree(i) = New Button With {.Text = "選択…", .Visible = False}
        ' The selection button raises Got with the item's event number, in the same way its text
        ' boxes do on Enter.
        AddHandler mcmdFree(i).Enter, Sub() RaiseEvent Frmプリント範囲_Got(mintCode(intItem))
        AddHandler mcmdFree(i).Click, Sub() sub自由選択_Show(intItem)
        Me.Controls.AddRange(New Control() {mlblCap(i), mlblKara(i), mcmdFree(i)})
        For Each txt As NnsTextBox.NnsTextBox In {mtxtFrom(i), mtxtTo(i)}
          txt.Visible = False
          AddHandler txt.Enter, Sub() subTxt_Enter(intItem)
          AddHandler txt.Leave, Sub() subTxt_Leave(intItem)
          AddHandler txt.TextChanged, Sub() RaiseEvent Frmプリント範囲_Txtchg(mintCode(intItem))
          ' Only the Enter key raises TxtIn. Other keys go on to the box unchanged.
          AddHandler txt.KeyPress, Sub(s, e) If e.KeyChar = ChrW(Keys.Enter) Then RaiseEvent Frmプリント範囲_TxtIn(mintCode(intItem))
          Me.Controls.Add(txt)
        Next
        mlblCap(i).Visible = False
        ' Name labels exist only for items 1 and 6-10, and each is added to the form once here.
        If mlblNmFrom(i) IsNot Nothing Then Me.Controls.AddRange(New Control() {mlblNmFrom(i), mlblNmTo(i)})
      Next

      ' Registers the public radio buttons so that subグループ作成 reuses them instead of creating new
      ' ones.
      mrbn(1, 1) = rbn1_1 : mrbn(1, 2) = rbn1_2 : mrbn(1, 3) = rbn1_3 : mrbn(3, 1) = rbn3_1 : mrbn(3, 2) = rbn3_2
    End Sub

    '******************************************************************************
    '*　機能　　：　画面作成（定義どおりに配置し、初期値を入れる）
    '******************************************************************************
    Private Sub mFrmプリント範囲_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
      ' Lays out each item from its definition. Every control starts hidden, and only the ones the
      ' flags ask for are shown.
      For i As Integer = 1 To 23
        With gudt項目Data(i)
          ' Flags 10 and 11 both put a selection button in place of the text boxes.
          Dim blnFree As Boolean = .mintFlag = 10 Or .mintFlag = 11
          ' Date items are always 90 px wide. Other items get 9 px per byte plus 10, at least 50:
          ' 6 bytes give 64, and 4 bytes give 46, which is raised to 50.
          Dim intW As Integer = If(Array.IndexOf(mintDate, i) >= 0, 90, Math.Max(50, .mintNnsMaxByte * 9 + 10))
          ' Space between the two boxes is kept for the From name label (140 px plus gaps). Items
          ' without a name label keep none.
          Dim intNm As Integer = If(mlblNmFrom(i) Is Nothing, 0, 144)
          ' The caption sits in the 150 px to the left of PosX. It is right-aligned so that it
          ' ends next to the box.
          mlblCap(i).SetBounds(.mintPosX - 150, .mintPosY, 146, 22)
          mlblCap(i).Text = .mstrName.Trim
          mlblCap(i).TextAlign = ContentAlignment.MiddleRight
          mlblCap(i).Visible = .mintFlag <> 0
          ' The button takes the From box's place. The box shows only for flag 1 and the button
          ' only for flags 10/11, so at most one of them is visible.
          mcmdFree(i).SetBounds(.mintPosX, .mintPosY - 2, 90, 24)
          mcmdFree(i).Visible = blnFree
          mtxtFrom(i).SetBounds(.mintPosX, .mintPosY, intW, 22)
          mlblKara(i).SetBounds(.mintPosX + intW + intNm + 4, .mintPosY, 20, 22)
          ' Example: PosX 200, width 64 and name room 144. From spans 200-264, its name label
          ' 266-406, '～' sits at 412 and To starts at 434.
          mtxtTo(i).SetBounds(.mintPosX + intW + intNm + 26, .mintPosY, intW, 22)
          mtxtFrom(i).Visible = .mintFlag = 1
          ' The To box and the '～' show only for a range item with mintToTxtFlag 1. Any other item
          ' takes a single value.
          mtxtTo(i).Visible = .mintFlag = 1 And .mintToTxtFlag = 1
          mlblKara(i).Visible = mtxtTo(i).Visible
          For Each txt As NnsTextBox.NnsTextBox In {mtxtFrom(i), mtxtTo(i)}
            ' Date items allow 10 characters, which fits the slash form written by sub初期値. Other
            ' items use the defined byte count.
            txt.NnsMaxByte = If(Array.IndexOf(mintDate, i) >= 0, 10, .mintNnsMaxByte)
            txt.NnsOnlyChar = If(Array.IndexOf(mintDate, i) >= 0, "/", "")
            txt.TabStop = .mintTabStop = 1
            txt.TextAlign = HorizontalAlignment.Right
          Next
          ' This line must come after the loop above, which set NnsOnlyChar to an empty string for
          ' this item. Item 16 (品番) gets letters and the hyphen on both boxes.
          If i = 16 Then mtxtFrom(i).NnsOnlyChar = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz-" : mtxtTo(i).NnsOnlyChar = mtxtFrom(i).NnsOnlyChar
          ' Each item takes two tab slots: From gets index*2 and To gets index*2+1. The selection
          ' button shares From's slot, because only one of them is visible.
          mtxtFrom(i).TabIndex = .mintIndex * 2
          mtxtTo(i).TabIndex = .mintIndex * 2 + 1
          mcmdFree(i).TabIndex = .mintIndex * 2
          If mlblNmFrom(i) IsNot Nothing Then
            mlblNmFrom(i).SetBounds(.mintPosX + intW + 2, .mintPosY, 140, 22)
            ' To's name label is placed from the To box's right edge, which was set above.
            mlblNmTo(i).SetBounds(mtxtTo(i).Right + 2, .mintPosY, 140, 22)
            mlblNmFrom(i).Visible = mtxtFrom(i).Visible
            mlblNmTo(i).Visible = mtxtTo(i).Visible
          End If
        End With
      Next
      ' Builds up to 3 radio groups and 2 checkbox groups, matching the sizes of mrbn and mchk.
      ' sub初期値 then sets their defaults, so these controls must exist first.
      subグループ作成(gudtラジオボックス項目Data, 3, True)
      subグループ作成(gudtチェックボックス項目Data, 2, False)
      sub初期値()
    End Sub

    '**** ラジオ・チェックのグループ ****
    Private Sub subグループ作成(ByVal udt() As udtボックス項目Data, ByVal intMax As Integer, ByVal blnRadio As Boolean)
      ' Builds one GroupBox for each group whose mintFlag is 1. Choices 1-8 are read by field name
      ' through fnc選択肢.
      For g As Integer = 1 To intMax
        If udt(g).mintFlag <> 1 Then Continue For
        Dim gbx As New GroupBox With {.Text = udt(g).mstrGbxNm.Trim,
          .Bounds = New Rectangle(udt(g).mintLocationX, udt(g).mintLocationY, udt(g).mintSizeWidth, udt(g).mintSizeHeight)}
        Me.Controls.Add(gbx)
        ' Brought to the front so that controls added earlier do not cover the group box.
        gbx.BringToFront()
        For n As Integer = 1 To 8
          ' Disabled choices are skipped and their array cell stays Nothing, which sub初期値 checks
          ' before use.
          If Not CBool(fnc選択肢(udt(g), "mblnchkNm" & n & "Flag")) Then Continue For
          ' Per-iteration copies so that each handler keeps its own group and choice.
          Dim intG As Integer = g, intN As Integer = n
          Dim btn As ButtonBase
          If blnRadio Then
            ' Radio buttons in one GroupBox exclude each other. The public button is reused if the
            ' constructor registered one.
            If mrbn(g, n) Is Nothing Then mrbn(g, n) = New RadioButton
            btn = mrbn(g, n)
            ' CheckedChanged fires on both the button that loses the check and the one that gains
            ' it. Only the newly checked button reports its choice.
            AddHandler mrbn(g, n).CheckedChanged, Sub(s, e) If CType(s, RadioButton).Checked Then subRbn_Chg(intG, intN)
          Else
            mchk(g, n) = New CheckBox
            btn = mchk(g, n)
            ' Checkboxes report every change, both checking and unchecking, and pass the choice
            ' number.
            AddHandler mchk(g, n).CheckedChanged, Sub() If intG = 1 Then RaiseEvent Frmプリント範囲_Chk1Chg(intN) Else RaiseEvent Frmプリント範囲_Chk2chg(intN)
          End If
          btn.Text = CStr(fnc選択肢(udt(g), "mstrchkNm" & n))
          btn.AutoSize = True
          btn.Location = New Point(CInt(fnc選択肢(udt(g), "mintchkNm" & n & "_X")), CInt(fnc選択肢(udt(g), "mintchkNm" & n & "_Y")))
          gbx.Controls.Add(btn)
        Next
      Next
    End Sub

    ''' <summary>
    ''' Reads a field of the boxed structure by name. The name must match a field of udtボックス項目Data
    ''' exactly, or GetField returns Nothing and GetValue raises NullReferenceException.
    ''' </summary>
    Private Function fnc選択肢(ByVal udt As udtボックス項目Data, ByVal strField As String) As Object
      Return GetType(udtボックス項目Data).GetField(strField).GetValue(udt)
    End Function

    ''' <summary>
    ''' Group numbers outside 1-3 raise no event.
    ''' </summary>
    Private Sub subRbn_Chg(ByVal g As Integer, ByVal n As Integer)
      Select Case g
        Case 1 : RaiseEvent Frmプリント範囲_Rbn1Chg(n)
        Case 2 : RaiseEvent Frmプリント範囲_Rbn2Chg(n)
        Case 3 : RaiseEvent Frmプリント範囲_Rbn3Chg(n)
      End Select
    End Sub

    '******************************************************************************
    '*　機能　　：　初期値（項目・ラジオ・チェック）。エラーも消す
    '******************************************************************************
    Private Sub sub初期値()
      Dim strToday As String = ""
      If gobjCommDB IsNot Nothing Then
        gobjCommDB.pfcGetSysdate()
        ' mintSYSDATE is formatted as an 8-digit number with slashes after the 4th and 6th digits.
        ' fnc入力チェック strips this form back to digits.
        strToday = Format(gobjCommDB.mintSYSDATE, "0000/00/00")
      End If
      For i As Integer = 1 To 23
        With gudt項目Data(i)
          ' Date items default both boxes to today, or to empty text when no gobjCommDB was given.
          If Array.IndexOf(mintDate, i) >= 0 Then
            mtxtFrom(i).Text = strToday
            mtxtTo(i).Text = strToday
          ElseIf i = 16 Then
            mtxtFrom(i).Text = (.mstrInitFrom & "").Trim
            mtxtTo(i).Text = (.mstrInitTo & "").Trim
          Else
            ' The numeric defaults are also the limits that fnc入力チェック allows, so a range item
            ' starts out showing its full allowed range.
            mtxtFrom(i).Text = CStr(.mlngInitFrom)
            mtxtTo(i).Text = CStr(.mlngInitTo)
          End If
        End With
        ' Removes the pink error marking left by fnc入力チェック.
        mtxtFrom(i).BackColor = SystemColors.Window
        mtxtTo(i).BackColor = SystemColors.Window
        sub名称表示(i)
      Next
      For g As Integer = 1 To 3
        For n As Integer = 1 To 8
          ' Setting Checked raises the CheckedChanged handlers, so the defaults are reported
          ' through the Rbn and Chk events. Radios report only the button set to True, and
          ' checkboxes only where the state changes.
          If mrbn(g, n) IsNot Nothing Then mrbn(g, n).Checked = CBool(fnc選択肢(gudtラジオボックス項目Data(g), "mblnchkNm" & n & "_Chk"))
          If g <= 2 AndAlso mchk(g, n) IsNot Nothing Then mchk(g, n).Checked = CBool(fnc選択肢(gudtチェックボックス項目Data(g), "mblnchkNm" & n & "_Chk"))
        Next
      Next
      ' Clears the error state and the key bar message after a reset.
      mblnERR_On = False
      CntFP.mcntFPstrMsg = ""
      CntFP.cntsubFP_Disp(5)
    End Sub

    Private Sub mFrmプリント範囲_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
      RaiseEvent Frmプリント範囲_ShownGo()
      RaiseEvent Frmプリント範囲_Disp_New_Go()
    End Sub

    '******************************************************************************
    '*　機能　　：　入力チェック（エラー文言、正しければ空文字）
    '******************************************************************************
    Public Function fnc入力チェック(ByVal i As Integer) As String
      ' Returns the first problem found for item i and paints the failing box pink, or returns an
      ' empty string. Both boxes are set back to white first, so a corrected entry loses its
      ' colour.
      Dim strMsg As String = ""
      With gudt項目Data(i)
        mtxtFrom(i).BackColor = SystemColors.Window
        mtxtTo(i).BackColor = SystemColors.Window
        ' Only range items (flag 1) are checked, and item 16 (品番) never is.
        If .mintFlag <> 1 Or i = 16 Then Return ""
        ' The caption without its ':' and '*' marks, used as the message prefix.
        Dim strName As String = Replace(Replace(.mstrName, ":", ""), "*", "").Trim
        Dim lngVal(1) As Long
        ' Only the From box is checked unless the item has a To box.
        Dim txts() As NnsTextBox.NnsTextBox = If(.mintToTxtFlag = 1, {mtxtFrom(i), mtxtTo(i)}, {mtxtFrom(i)})
        For k As Integer = 0 To txts.Length - 1
          Dim strVal As String = txts(k).Text.Trim
          If Array.IndexOf(mintDate, i) >= 0 Then strVal = strVal.Replace("/", "")
          ' Allowing at most 18 digits keeps CLng within Long. Empty text also fails here.
          If strVal = "" OrElse Not strVal.All(Function(c) Char.IsDigit(c)) OrElse strVal.Length > 18 Then
            strMsg = strName & " 数字を入力してください。"
          ElseIf Array.IndexOf(mintDate, i) >= 0 AndAlso Not IsDate(Format(CLng(strVal), "0000/00/00")) Then
            strMsg = strName & " 日付が正しくありません。"
          ElseIf CLng(strVal) < .mlngInitFrom Or CLng(strVal) > .mlngInitTo Then
            strMsg = strName & " " & .mlngInitFrom & "～" & .mlngInitTo & " の範囲で入力してください。"
          Else
            lngVal(k) = CLng(strVal)
            Continue For
          End If
          ' Reached only on failure. The first failing box is marked and checking stops there.
          txts(k).BackColor = Color.Pink
          Return strMsg
        Next
        ' Both boxes are valid by this point. From 50 with To 20 fails this test, and the From box
        ' is marked.
        If .mintToTxtFlag = 1 AndAlso lngVal(0) > lngVal(1) Then
          mtxtFrom(i).BackColor = Color.Pink
          Return strName & " 開始が終了を超えています。"
        End If
      End With
      Return ""
    End Function

    '**** 全項目チェック（mblnERR_On を決める） ****
    Private Function fnc全項目チェック() As String
      ' Checks every item without stopping at the first error, so every invalid box is marked
      ' pink. The returned message belongs to the lowest-numbered failing item.
      Dim strFirst As String = ""
      For i As Integer = 1 To 23
        Dim strMsg As String = fnc入力チェック(i)
        If strFirst = "" Then strFirst = strMsg
      Next
      ' subTxt_Enter reads this flag to keep the error shown, and the Out handler can test it.
      mblnERR_On = strFirst <> ""
      Return strFirst
    End Function

    '**** 入力欄に入った：案内文 ****
    Private Sub subTxt_Enter(ByVal i As Integer)
      ' While an error is pending, the key bar keeps the error text instead of the item's guide
      ' text.
      If Not mblnERR_On Then CntFP.mcntFPstrMsg = (gudt項目Data(i).mstrMemo1 & "").Trim
      CntFP.cntsubFP_Disp(5)
      RaiseEvent Frmプリント範囲_Got(mintCode(i))
    End Sub

    '**** 入力欄を出た：チェック・名称 ****
    Private Sub subTxt_Leave(ByVal i As Integer)
      ' The item just left is checked first so that its own message wins. The full check still
      ' runs to refresh mblnERR_On and the marks on the other items.
      Dim strMsg As String = fnc入力チェック(i)
      Dim strAll As String = fnc全項目チェック()
      CntFP.mcntFPstrMsg = If(strMsg <> "", strMsg, strAll)
      CntFP.cntsubFP_Disp(5)
      ' Names are looked up only for a valid entry, so an invalid code leaves the previous names
      ' showing.
      If strMsg = "" Then sub名称表示(i)
      RaiseEvent Frmプリント範囲_Lost(mintCode(i))
    End Sub

    '******************************************************************************
    '*　機能　　：　名称表示（店舗・部門・仕入先・メーカー・商品・得意先）
    '******************************************************************************
    Private Sub sub名称表示(ByVal i As Integer)
      ' Only items 1 and 6-10 have name labels.
      If mlblNmFrom(i) Is Nothing Then Exit Sub
      mlblNmFrom(i).Text = fnc名称(i, mtxtFrom(i).Text)
      mlblNmTo(i).Text = fnc名称(i, mtxtTo(i).Text)
    End Sub

    Private Function fnc名称(ByVal i As Integer, ByVal strCD As String) As String
      ' Empty, non-numeric or over-long codes show no name instead of failing in CLng.
      If strCD = "" OrElse Not strCD.All(Function(c) Char.IsDigit(c)) OrElse strCD.Length > 18 Then Return ""
      Dim lngCD As Long = CLng(strCD)
      ' And binds tighter than OrElse. Codes above Integer.MaxValue get no name except on items 9
      ' and 10, which pass a Long; the other items use CInt. Code 0 or a missing connection also
      ' gives no name.
      If mcnnMate Is Nothing OrElse lngCD = 0 OrElse lngCD > Integer.MaxValue And i <> 9 And i <> 10 Then Return ""
      Select Case i
        Case 1 : Return gFnc店舗名称取得(CInt(lngCD))
        Case 6 : Return gFnc部門名称取得(CInt(lngCD))
        Case 7 : Return Fnc名称_Find(gdtbSiire, CInt(lngCD))
        Case 8 : Return gFncメーカー名称取得(CInt(lngCD))
        ' 商品 and 得意先 names come from the default instance of mFrmMT5051.
        Case 9 : Return My.Forms.mFrmMT5051.Fnc商品名称取得(0, lngCD)
        Case 10 : Return My.Forms.mFrmMT5051.Fnc顧客名称取得(lngCD)
      End Select
      Return ""
    End Function

    '******************************************************************************
    '*　機能　　：　キー処理
    '******************************************************************************
    Private Sub mFrmプリント範囲_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
      ' F1-F12 are consecutive Keys values, so F1 becomes slot 1 and Shift adds 12. Shift+F5, for
      ' example, gives slot 17.
      If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
        e.Handled = True
        ' The slot number goes to the key panel, whose cntFkey_Down event is handled below.
        CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1 + If(e.Shift, 12, 0))
      End If
    End Sub

    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
      ' Slots not enabled in Fkey are ignored.
      If Not Fkey(e) Then Exit Sub
      Select Case e
        Case 3
          sub初期値()
          RaiseEvent Frmプリント範囲_Disp_New_Go()
        Case 13
          sub担当者()
        Case Else
          ' The full check runs first so that mblnERR_On and the pink marks are current when the
          ' caller's Out handler runs.
          fnc全項目チェック()
          RaiseEvent Frmプリント範囲_Out(e)
      End Select
    End Sub

    '******************************************************************************
    '*　機能　　：　ファンクションキー表示（Fkey をキーバーへ）
    '******************************************************************************
    Public Sub subFkey_Function()
      ' Copies enable flags 1-24 to the key bar. Call this after changing Fkey.
      For i As Integer = 1 To 24
        CntFP.mcntFPintF_FUNC(i) = Fkey(i)
      Next
      CntFP.cntsubFP_Disp(1)
    End Sub

    '******************************************************************************
    '*　機能　　：　担当者変更（担当者マスターにあるコードのみ）
    '******************************************************************************
    Private Sub sub担当者()
      Using frm As New mFrmPassWord
        frm.Text = "担当者"
        ' Using ChrW(0) as PasswordChar shows the typed code in plain text.
        frm.txtPassWord.PasswordChar = ChrW(0)
        frm.ShowDialog()
        ' A code is accepted only when the staff table has a primary key and a row for that code.
        ' CLng widens the code for Rows.Find.
        If gdtbTanto.PrimaryKey.Length > 0 AndAlso gdtbTanto.Rows.Find(CLng(frm.mintPassWord)) IsNot Nothing Then
          glngIni担当者 = frm.mintPassWord
          ' Header slot 8 shows the code zero-padded to 5 digits, so 123 appears as 00123.
          CntHP.mcntHP_NAME(8) = Format(glngIni担当者, "00000")
          CntHP.mcntHP_Disp()
          CntFP.mcntFPstrMsg = ""
        Else
          ' On failure the current staff code is kept.
          CntFP.mcntFPstrMsg = "担当者 " & frm.mintPassWord & " は登録されていません。"
        End If
        CntFP.cntsubFP_Disp(5)
      End Using
    End Sub

    '******************************************************************************
    '*　機能　　：　自由選択の一覧作成
    '******************************************************************************
    Public Sub Sub店舗自由選択()
      ' The table passed in must have CD and NM columns, because subList_Set reads them.
      gFrm店舗選択.subList_Set(gdtbTenpo)
    End Sub

    Public Sub Sub部門自由選択()
      gFrm部門選択.subList_Set(gdtbBumon)
    End Sub

    Public Sub Subメーカー自由選択()
      ' The maker and season lists are read from their masters into a new CD/NM table through
      ' fncマスター一覧.
      gFrmメーカー選択.subList_Set(fncマスター一覧(gobjMaker))
    End Sub

    Public Sub Sub季節自由選択()
      ' Season uses a new master object bound to this form's mcnnMate, so that field must be set
      ' first.
      gFrm季節選択.subList_Set(fncマスター一覧(New clsMaster("M_KISETU") With {.mcnnMate = mcnnMate}))
    End Sub

    Private Function fncマスター一覧(ByVal objMaster As clsMaster) As DataTable
      Dim dtb As New DataTable
      ' CD and NM are the column names that subList_Set reads.
      dtb.Columns.Add("CD", GetType(Integer))
      dtb.Columns.Add("NM", GetType(String))
      ' The company code is set on the master before it is queried.
      objMaster.mintKAISYA = gintIni会社
      objMaster.fncSQL_DataTable_Index_Get(dtb)
      Return dtb
    End Function

    '**** 自由選択画面を開く（仕入先は初回にここで一覧を作る） ****
    Private Sub sub自由選択_Show(ByVal i As Integer)
      ' Opens a dialog for items 1, 6, 7, 8 and 19. A selection button on any other item does
      ' nothing.
      Select Case i
        Case 1 : gFrm店舗選択.ShowDialog()
        Case 6 : gFrm部門選択.ShowDialog()
        Case 7
          ' The supplier list is built on the first opening, while its count is still 0. An empty
          ' supplier table leaves the count at 0, so the list is rebuilt on each opening.
          If gFrm仕入選択.mintSiire_Max = 0 Then gFrm仕入選択.subList_Set(gdtbSiire)
          gFrm仕入選択.ShowDialog()
        Case 8 : gFrmメーカー選択.ShowDialog()
        Case 19 : gFrm季節選択.ShowDialog()
      End Select
    End Sub

  End Class

End Namespace
