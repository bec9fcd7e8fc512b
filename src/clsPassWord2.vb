Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

'-------------------------------------------------------
' パスワード文字列の符号化
'-------------------------------------------------------
Class clsPassWord2
	
	''' <summary>
	''' Offset in years applied to a license date to get the start of its valid window. With -100 a
	''' date is accepted from a hundred years before it up to and including that date, so in
	''' practice any date from today onward passes.
	''' </summary>
	Private Const year_lim As Short = -100
	
	''' <summary>
	''' Key text whose characters seed the random sequence. enCode and deCode must run with the same
	''' key for the XOR masks to cancel.
	''' </summary>
	Private msKeyString As String 'キーワード
	''' <summary>
	''' enCode and deCode both read their input from here and overwrite it with their output, so
	''' Text reflects the most recent operation.
	''' </summary>
	Private msText As String 'パスワード文字列
	
	''' <summary>
	''' Sets a built-in default key, so encoding works without assigning KeyString first.
	''' </summary>
	Public Sub New()
		msKeyString = "StringFunction"
	End Sub
	
	
	'KeyString プロパティ
	Public Property KeyString() As String
		Get
			KeyString = msKeyString
		End Get
		Set(ByVal Value As String)
			msKeyString = Value
			' Reseeds the generator with the new key. enCode and deCode also reseed on every call,
			' so their results do not depend on whether this ran.
			Call Initialize() '初期化
		End Set
	End Property
	
	
	'パスワード文字列
	'Text プロパティ
	Public Property Text() As String
		Get
			Text = msText
		End Get
		Set(ByVal Value As String)
			msText = Value
		End Set
	End Property
	
	
	'符号化メソッド
	Public Function enCode(Optional ByRef w_text As String = "", Optional ByRef w_key As String = "", Optional ByRef sum_check As Boolean = True) As String
		Dim i As Integer
		Dim sum, pointer2 As Integer
		Dim j As Short
		Dim w As String
		Dim w_byte, w_byte2 As Byte
		
		enCode = ""
		sum = 0
		pointer2 = 0
		w_byte2 = 0
		w = ""
		
		'文字列をセット
		If w_text <> "" Then msText = w_text
		
		'キーワードをセット
		If w_key <> "" Then msKeyString = w_key
		
		'文字列がない場合
		If Len(msText) = 0 Then Exit Function
		
		' Must run before the loop because it restarts the random sequence from the key. The same
		' key then always yields the same masks, so deCode can reproduce them call for call.
		Call Initialize() '乱数の初期化
		
		For i = 1 To Len(msText)
			
			' Asc gives the character code in the system code page; a double-byte character yields
			' a code with more than two hex digits.
			j = Asc(Mid(msText, i, 1)) '2バイト以上の場合のための処理
			
			' The upper digits go out first as their own byte. This matches deCode, which treats a
			' lead byte in the double-byte range as the first half of a character.
			If Len(Hex(j)) > 2 Then
				w_byte = Val("&H" & Left(Hex(j), Len(Hex(j)) - 2)) '上位
				
				' The checksum covers the plain bytes before masking and is kept to 16 bits.
				sum = (sum + w_byte) And &HFFFF 'チェックサムの計算
				Call subDecode(w, w_byte, w_byte2, pointer2)
				
			End If
			
			w_byte = Val("&H" & Right(Hex(j), 2)) '下位
			
			sum = (sum + w_byte) And &HFFFF 'チェックサムの計算
			Call subDecode(w, w_byte, w_byte2, pointer2)
			
		Next i
		
		' Example: a byte sum of 500 is 0x01F4, appended as high byte 1 and then low byte 244.
		' deCode compares its own running sum against these last two bytes.
		If sum_check Then
			w_byte = CByte(sum \ 256)
			Call subDecode(w, w_byte, w_byte2, pointer2)
			w_byte = CByte(sum Mod 256)
			Call subDecode(w, w_byte, w_byte2, pointer2)
		End If
		
		' A final group with fewer than three bytes still needs its top-bits character. It is
		' appended here so the text always ends with one, which deCode relies on.
		If pointer2 Mod 4 <> 0 Then
			pointer2 = pointer2 + 1
			w = w & Chr(w_byte2)
		End If
		
		msText = w
		
		enCode = w
		
	End Function
	
	'符号化処理サブルーチン
	Private Sub subDecode(ByRef w_str As String, ByRef w_byte As Byte, ByRef w_byte2 As Byte, ByRef w_pointer2 As Integer)
		w_pointer2 = w_pointer2 + 1
		' Int(Rnd()*100) lies in 0 to 99, and XOR of two values below 256 keeps the result within
		' a byte.
		w_byte = w_byte Xor CShort(Int(Rnd() * 100)) 'RND関数を使用して乱数でバイトデータを再生成
		
		Select Case w_pointer2 Mod 4 '4で割った余り
			Case 1
				w_str = w_str & Chr(bintoAsc(w_byte, w_byte2, 0)) '2byte目の上位2ビット
			Case 2
				w_str = w_str & Chr(bintoAsc(w_byte, w_byte2, 1)) '2byte目の中位2ビット
			Case 3
				w_str = w_str & Chr(bintoAsc(w_byte, w_byte2, 2)) '2byte目の中位2ビット
				w_str = w_str & Chr(w_byte2) '2byte目の下位2ビット
				w_byte2 = 0
				w_pointer2 = w_pointer2 + 1
		End Select
		
	End Sub
	
	
	'復号化メソッド
	Public Function deCode(Optional ByRef w_text As String = "", Optional ByRef w_key As String = "", Optional ByRef sum_check As Boolean = False) As String
		Dim i As Integer
		Dim j, sum, pointer, pointer2 As Integer
		Dim prevPointer, prevPointer2 As Integer
		Dim s As String
		Dim w_byte, w_byte2, w_byte3, twos As Byte
		Dim iii As Integer
		
		pointer = 0
		prevPointer = 0
		prevPointer2 = 0
		twos = 0
		pointer2 = 0
		deCode = ""
		sum = 0
		w_byte2 = 0
		s = ""
		iii = 0
		
		
		'文字列をセット
		If w_text <> "" Then msText = w_text
		
		'キーワードをセット
		If w_key <> "" Then msKeyString = w_key
		
		Call Initialize() '乱数の初期化
		
		For i = 1 To Len(msText) - 1
			
			w_byte = Asc(Mid(msText, i, 1))
			
			Select Case i Mod 4
				Case 1
					' For a shorter last group, the top-bits character is the final one, so the
					' index is clamped to the text length.
					j = i + 3
					If j > Len(msText) Then
						j = Len(msText)
					End If
					w_byte2 = Asc(Mid(msText, j, 1))
					w_byte3 = ascTobin(w_byte, w_byte2, 0) 'デコード1バイト目の上位2ビット
				Case 2
					w_byte3 = ascTobin(w_byte, w_byte2, 1) 'デコード1バイト目の中位2ビット
				Case 3
					w_byte3 = ascTobin(w_byte, w_byte2, 2) 'デコード1バイト目の下位2ビット
					' Skips the group's top-bits character, which was already consumed at the
					' group's first position.
					i = i + 1
			End Select
			
			' Masks are drawn in the same order as in enCode, one per data byte, so any change to
			' the skipping must keep the two loops aligned.
			w_byte3 = w_byte3 Xor CShort(Int(Rnd() * 100)) 'RND関数を使用して乱数生成と同じ値をバイトデータから取り除く
			
			' sum lags two bytes behind, since twos and pointer2 hold the two most recent bytes.
			' After the loop, sum therefore covers everything except the checksum's high and low
			' bytes. prevPointer2 likewise ends as the character count before those two bytes.
			sum = (sum + twos) And &HFFFF 'チェックサムは最下位の2byteのみを足し合わせる。カウント用
			twos = pointer2 '前回の値
			pointer2 = w_byte3 '今回の値
			prevPointer2 = prevPointer '前々回の文字数
			prevPointer = pointer '前回の文字数
			
			'2バイト以上の場合の処理
			'1バイト目がコントロールコード範囲で次のバイトがシフトJISの範囲のとき
			If iii = 0 And 128 < w_byte3 And w_byte3 < 160 Or iii = 0 And 223 < w_byte3 And w_byte3 < 253 Then
				iii = w_byte3 '2バイト文字の1バイト目を格納
			Else
				s = s & Chr(iii * 256 + w_byte3) '2バイト目と結合して1文字にしてから格納
				iii = 0
				pointer = pointer + 1
			End If
			
		Next i
		
		
		If sum_check Then '長さのチェック
			' Drops any characters that were produced from the two checksum bytes.
			s = Left(s, prevPointer2)
			If (sum) <> ((twos * 256 + pointer2)) Then
				deCode = ""
				msText = ""
				Exit Function
			Else
				deCode = s
				msText = s
				Exit Function
			End If
		Else
			deCode = s
			msText = s
			Exit Function
		End If
		
	End Function
	
	
	'初期化処理
	Private Sub Initialize()
		Dim i As Short
		Randomize(Rnd(-1))
		For i = 1 To Len(msKeyString)
			Randomize(Rnd(-Rnd() * Asc(Mid(msKeyString, i, 1))))
		Next 
	End Sub
	
	'2バイトの符号をASCII化
	'上位6ビットをASCII文字に変換し、元々下位2ビットをさらに上位2ビットに設定
	Private Function bintoAsc(ByRef binData As Byte, ByRef highAscEnc As Byte, ByRef highBytePosition As Short) As Byte
		Dim lowBin64, highBin64 As Byte
		
		lowBin64 = binData And &H3F
		highBin64 = binData \ &H40
		bintoAsc = bin64toAscEnc(lowBin64)
		highAscEnc = ascEncTobin64(highAscEnc)
		
		Select Case highBytePosition
			Case 0 '上位
				highAscEnc = highAscEnc Or highBin64
			Case 1 '中位
				highAscEnc = highAscEnc Or highBin64 * &H4S
			Case 2 '下位
				highAscEnc = highAscEnc Or highBin64 * &H10S
			Case Else
		End Select
		
		highAscEnc = bin64toAscEnc(highAscEnc)
		
	End Function
	
	'ASCII化された2バイトのバイナリ化
	'上位14ビットをASCII文字に変換し、元々下位2ビットを上位2ビットに設定
	Private Function ascTobin(ByRef ascEnc As Byte, ByRef highAscEnc As Byte, ByRef highBytePosition As Short) As Byte
		Dim lowBin64, highBin64 As Byte
		
		lowBin64 = ascEncTobin64(ascEnc) '下位6bit
		highBin64 = ascEncTobin64(highAscEnc) '上位上位6bit
		
		Select Case highBytePosition
			Case 0 '下位
				ascTobin = lowBin64 Or (highBin64 And &H3S) * &H40S
			Case 1 '中位
				ascTobin = lowBin64 Or (highBin64 And &HCS) * &H10S
			Case 2 '上位
				ascTobin = lowBin64 Or (highBin64 And &H30S) * &H4S
			Case Else
		End Select
		
	End Function
	
	'指定型数の0から63(2進数)をASCII文字(16進数)に変換
	'32-95 : A-Z,a-z,0-9 61-63にてコントロールコード無視
	Private Function bin64toAscEnc(ByRef bin64 As Byte) As Byte
		If bin64 < 10 Then
			bin64toAscEnc = 48 + bin64
		ElseIf bin64 < 37 Then  '大文字
			bin64toAscEnc = 64 + bin64 - 10
		ElseIf bin64 = 37 Then  '記号
			bin64toAscEnc = 95 + bin64 - 37
		ElseIf bin64 < 64 Then  '小文字
			bin64toAscEnc = 97 + bin64 - 38
		Else
			'制御コードがでる処理があればここに追加
		End If
	End Function
	
	'指定型数のASCII文字列(16進数)の0から63(2進数)に変換
	'32-95 : A-Z,a-z,0-9 61-63にてコントロールコード無視
	Private Function ascEncTobin64(ByRef ascEnc As Byte) As Byte
		If 48 <= ascEnc And ascEnc <= 57 Then
			ascEncTobin64 = ascEnc - 48
		ElseIf 64 <= ascEnc And ascEnc <= 90 Then   '大文字
			ascEncTobin64 = 10 + ascEnc - 64
		ElseIf 95 = ascEnc Then  '記号
			ascEncTobin64 = 37 + ascEnc - 95
		ElseIf 97 <= ascEnc And ascEnc <= 122 Then  '小文字
			ascEncTobin64 = 38 + ascEnc - 97
		Else
			'制御コードがでる処理があれば追加
		End If
	End Function
	
	
	
	''' <summary>
	''' Splits strWork wherever a character matches the Like pattern bunriChr, such as "[ ,]", and
	''' returns the field count. Adjacent separators give empty fields, so "a,,b" yields "a", "",
	''' "b" and 3. A trailing separator adds no empty field, and empty input returns 0 with parseStr
	''' erased, so callers check the count before indexing.
	''' </summary>
	Friend Function strParse(ByVal strWork As String, ByRef parseStr() As String, Optional ByVal bunriChr As String = " ") As Integer
		Dim i, k, tryLen As Integer
		Dim moziTmp As String = ""
		Dim strTmp As String = ""
		
		Erase parseStr
		
		tryLen = Len(strWork)
		
		For i = 1 To tryLen
			moziTmp = Mid(strWork, i, 1)
			
			If moziTmp Like bunriChr Then
				ReDim Preserve parseStr(k)
				parseStr(k) = strTmp
				strTmp = ""
				k = k + 1
			Else
				strTmp = strTmp & moziTmp
				If i = tryLen Then
					ReDim Preserve parseStr(k)
					parseStr(k) = strTmp
					k = k + 1
				End If
			End If
		Next 
		strParse = k
	End Function
	
	
	
	'レジストリ登録
	Public Function setReg(ByRef str1 As String, ByRef str2 As String, ByRef str3 As String, ByRef ketStr As String, ByRef setStr As String) As Boolean
		
		Dim intRet As Microsoft.Win32.RegistryKey
		
		intRet = Registry.CurrentUser.OpenSubKey(str1 & "\" & str2 & "\" & str3, True)
		If intRet Is Nothing Then
			intRet = Registry.CurrentUser.CreateSubKey(str1 & "\" & str2 & "\" & str3)
		End If
		
		intRet.SetValue(ketStr, setStr)
		intRet.Close()
		
		setReg = True
	End Function
	
	'レジストリチェック
	Public Function checkReg(ByRef str1 As String, ByRef str2 As String, ByRef str3 As String) As Boolean
		
		Dim intRet As Microsoft.Win32.RegistryKey
		
		intRet = Registry.CurrentUser.OpenSubKey(str1 & "\" & str2 & "\" & str3, False)
		If intRet Is Nothing Then
			checkReg = False
		Else
			intRet.Close()
			checkReg = True
		End If
		
	End Function
	
	'日付チェック
	Public Function checkDate(ByRef sAppName As String, ByRef sSection As String, ByRef sKey As String, Optional ByRef kyousei As Boolean = False) As Boolean
		
		Dim regSubKey As Microsoft.Win32.RegistryKey
		Dim strSpDateOrg, strSpDate, strWork As String
		Dim strarrwork() As String
		
		Dim wExit As Boolean
		Dim chkCount As Short
		Dim strLen As Integer
		
		'---- レジストリのハンドル設定
		regSubKey = Registry.CurrentUser.OpenSubKey(sAppName & "\" & sSection & "\" & sKey, True)
		
		If regSubKey Is Nothing Then
			If kyousei Then
				MsgBox("アプリが登録されていません", MsgBoxStyle.OkOnly, "")
			End If
			checkDate = False
			Exit Function
		End If
		
		
		'----　読込
		strSpDateOrg = regSubKey.GetValue("License")
		
		If strSpDateOrg = "" Then
			If kyousei Then
				MsgBox("ライセンスコードが設定されていません", MsgBoxStyle.OkOnly, "")
			End If
			regSubKey.Close()
			checkDate = False
			Exit Function
		End If
		
		'----　読込内容チェック
		
		checkDate = False
		
		wExit = False
		chkCount = 0
		
		Do While wExit = False
			' A fixed literal code is replaced by a far-future date freshly encoded under the
			' current key.
			If strSpDateOrg = "_specialSuperUser" Then
				strSpDateOrg = enCode("2099/12/31", Me.msKeyString)
			End If
			
			' deCode returns an empty string on a checksum mismatch, so IsDate fails below and the
			' code counts as invalid.
			msText = deCode(strSpDateOrg, msKeyString, True)
			strLen = strParse(msText, strarrwork, "[ ,]")
			strSpDate = ""
			strWork = ""
			If strLen >= 1 Then
				strSpDate = strarrwork(0)
			End If
			If strLen >= 2 Then
				strWork = strarrwork(1)
			End If
			
			
			If strSpDateOrg = "" Then
				strSpDateOrg = InputBox("ライセンスコードが登録されていません。" & vbCrLf & "ライセンスコードを入力してください")
			ElseIf IsDate(strSpDate) Then 
				'--日付チェック
				If DateAdd(DateInterval.Year, year_lim, DateValue(strSpDate)) <= Today And Today <= DateValue(strSpDate) Then
					' chkCount is nonzero only when the value came from the prompt, so an
					' unchanged registry value is not rewritten.
					If chkCount > 0 Then 'レジストリの書き戻し
						regSubKey.SetValue("License", strSpDateOrg)
					End If
					If kyousei Then
						MsgBox("現在のライセンスは" & strSpDate & "まで有効です。", MsgBoxStyle.OkOnly, "")
					End If
					wExit = True
					checkDate = True
					Exit Do
				Else
					strSpDateOrg = InputBox("試用期限" & strSpDate & "が過ぎています。新しいライセンスコードを入力してください")
				End If
				
			Else
				strSpDateOrg = InputBox("現在のライセンスコードは不正です。" & vbCrLf & "正しいライセンスコードを入力してください")
			End If
			
			If strSpDateOrg = "" Then
				wExit = True
				Exit Do
			End If
			
			chkCount = chkCount + 1
		Loop 
		
		
		'---- レジストリのハンドルクローズ
		regSubKey.Close()
		
	End Function
	
	'ライセンス期限変更メソッド
	Public Function passChange(ByRef sAppName As String, ByRef sSection As String, ByRef sKey As String, Optional ByRef kyousei As Boolean = False) As Boolean
		Dim regSubKey As Microsoft.Win32.RegistryKey
		Dim strSpDateOrg As String
		Dim strarrwork() As String
		Dim strLen As Integer
		Dim strSpDate, strSpDate2, strSpDate2Org, strSpDate3, strWork As String
		
		
		
		'---- レジストリのハンドル設定
		regSubKey = Registry.CurrentUser.CreateSubKey(sAppName & "\" & sSection & "\" & sKey)
		
		'----　読込
		strSpDateOrg = regSubKey.GetValue("License", "")
		
		passChange = False
		
		Do While True
			'----　読込内容チェック
			msText = deCode(strSpDateOrg, msKeyString, True)
			strLen = strParse(msText, strarrwork, "[ ,]")
			strSpDate = ""
			strSpDate2 = ""
			If strLen >= 1 Then
				strSpDate = strarrwork(0)
			End If
			If strLen >= 2 Then
				strSpDate2 = strarrwork(1)
			End If
			
			If msText = "" Then
				strSpDate2Org = InputBox("ライセンスコードを入力してください。")
			ElseIf IsDate(strSpDate) And Today.AddDays(366) < CDate(strSpDate) Then '日付が来年より後であれば通す
				MsgBox("現在のライセンスコードで継続してご使用頂けます。")
				Exit Do
			ElseIf IsDate(strSpDate) Then 
				strSpDate2Org = InputBox("現在、" & strSpDate & "までご使用頂けます。" & vbCrLf & "ライセンスコードを入力してください。")
			Else
				strSpDate2Org = InputBox("現在のライセンスコードは不正です。" & vbCrLf & "正しいライセンスコードを入力してください。")
			End If
			
			If strSpDate2Org = "" Then
				Exit Do
			End If
			
			'期限変更ライセンスのチェック
			If strSpDate2Org = "_specialSuperUser" Then
				strSpDate2Org = enCode("2099/12/31", Me.msKeyString)
			End If
			
			' An empty key keeps msKeyString, so the new code is checked with the same key as the
			' stored one.
			msText = deCode(strSpDate2Org, "", True)
			strLen = strParse(msText, strarrwork, "[ ,]")
			strSpDate3 = ""
			strWork = ""
			If strLen >= 1 Then
				strSpDate3 = strarrwork(0)
			End If
			If strLen >= 2 Then
				strWork = strarrwork(1)
			End If
			
			
			If IsDate(strSpDate3) Then
				
				' This branch covers codes valid for over a year, and the next covers any code
				' still in date. They differ only in the message shown.
				If DateAdd(DateInterval.Year, year_lim, DateValue(strSpDate3)) <= Today And Today.AddDays(366) <= DateValue(strSpDate3) Then '有効期間内で1年より後に時間があればOK
					If MsgBox("有効なライセンスコードを認識しました。更新しますか？", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
						'更新
						regSubKey.SetValue("License", strSpDate2Org)
						passChange = True
						Exit Do
					End If
					
				ElseIf DateAdd(DateInterval.Year, year_lim, DateValue(strSpDate3)) <= Today And Today <= DateValue(strSpDate3) Then    '数年＋有効期限内
					If MsgBox("このライセンスコードで" & strSpDate3 & "まで使用できます。更新しますか？", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
						'更新
						regSubKey.SetValue("License", strSpDate2Org)
						passChange = True
						Exit Do
					End If
					
				ElseIf DateValue(strSpDate3) < Now Then 
					MsgBox("このライセンスコードは有効期間が過ぎています。", MsgBoxStyle.OkOnly, "")
				Else
					MsgBox("このライセンスコードは有効期間が不正です。", MsgBoxStyle.OkOnly, "")
				End If
				
			Else
				MsgBox("不正なライセンスコードです。", MsgBoxStyle.OkOnly, "")
			End If
			
			
		Loop 
		
		
		'---- レジストリのハンドルクローズ
		regSubKey.Close()
		
	End Function
	
	
	''' <summary>
	''' Sets License to an empty string, which checkDate then reports as having no license code.
	''' </summary>
	Public Function registryClear(ByRef sAppName As String, ByRef sSection As String, ByRef sKey As String) As Boolean
		Dim regSubKey As Microsoft.Win32.RegistryKey = Registry.CurrentUser.CreateSubKey(sAppName & "\" & sSection & "\" & sKey)
		regSubKey.SetValue("License", "")
	End Function
	
End Class
