Option Strict Off
Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
'****************************************************************************
'機能      : 確認用IDからライセンス情報取り出し
'
'返り値    : True:確認OK、False:確認NG
'
'機能説明  : 1. 確認IDを、時間に対応してデコードする
'            2. 確認IDの時間を検証する
'            3. HardwareIDを取り出し検証する
'
'****************************************************************************

Friend Module mdlLicense
	''' <summary>
	''' Matches the nine characters that the create functions build and the divide functions read
	''' back.
	''' </summary>
	Public Const gc確認IDLEN As Short = 9
	
	
	
	''' <summary>
	''' Shows a licence dialog chosen from two global settings: no dialog when gcライセンス認証 is 0,
	''' LicenseFormD whenever gcLicStatus is 2 (the status gsライセンス解除 writes), and otherwise
	''' LicenseForm for mode 1 or LicenseFormList for any other mode.
	''' </summary>
	Public Sub gsCheckLic()
		'-- ライセンス無し設定版は無し
		If gcライセンス認証 = 0 Then
			Exit Sub
		End If
		'-- ライセンス認証
		If gcライセンス認証 = 1 Then
			'-- 段組
			If gcLicStatus = 2 Then
				' Disposing the default form instance after the modal dialog closes means the next
				' access to LicenseFormD creates a fresh form instead of reusing the closed one.
				LicenseFormD.ShowDialog()
				LicenseFormD.Dispose()
			Else
				LicenseForm.ShowDialog()
				LicenseForm.Dispose()
			End If
		Else
			'-- リスト
			If gcLicStatus = 2 Then
				LicenseFormD.ShowDialog()
				LicenseFormD.Dispose()
			Else
				LicenseFormList.ShowDialog()
				LicenseFormList.Dispose()
			End If
		End If
		
	End Sub
	
	
	'****************************************************************************
	' 機能      : インストール用IDの作成
	'
	' 機能説明  : 1. HardwareIDをコード化する
	'             2. ProductID,作成日時をコード化する
	'             3. HardID,PID,DTC,TMCをまとめる
	'             4. HardID,PID,TDCをシャッフル
	'             5. IncChar
	'
	'****************************************************************************

	Public Function gfCreateInstallID(ByVal hid As String, ByVal pid As String, ByVal dtc As String, ByVal tmc As String) As String
		' Builds a 9-character ID from four hardware-ID characters, a 3-character product ID and
		' two base-60 characters packing day, hour and a half-hour flag. It then reorders the
		' characters and shifts each one through gfIncChar; gsDevideInstallID undoes exactly these
		' steps.
		Dim wHID, wPID, wDTC, wTMC As String
		Dim wBit, IncVal(15), s As Short
		Dim buf As New Object
		Dim wID(15) As String
		' Only the first nine offsets are used. gsDevideInstallID holds the same table and
		' subtracts it, so the two tables must be changed together.
		IncVal(0) = 13 : IncVal(1) = 15 : IncVal(2) = 11 : IncVal(3) = 7 : IncVal(4) = 3
		IncVal(5) = 9 : IncVal(6) = 21 : IncVal(7) = 6 : IncVal(8) = 5
		'-- 注意(インストールIDのIncValは9桁分しかない)
		'-- 0.HardwareIDを4桁にする
		hid = Mid(hid, 2, 1) & Mid(hid, 4, 1) & Mid(hid, 6, 1) & Mid(hid, 8, 1)
		'-- 1.HardwareIDをコード化する
		'-- 2.ProductID,作成日時をコード化する
		buf = New Object
		' Characters 3-4 of tmc are the minutes; this flag becomes the lowest bit and later picks
		' a 60- or 90-minute window in Check作成時間.
		If gfVal(Mid(tmc, 3, 2)) < 30 Then
			wBit = 0
		Else
			wBit = 1
		End If
		' The last two digits of dtc (the day, 1-31) fit in 5 bits; Right keeps exactly 5 after
		' left-padding with zeros.
		wDTC = "00000" : buf = CInt(Microsoft.VisualBasic.Right(dtc, 2))
		wDTC = Microsoft.VisualBasic.Right(wDTC & gfValToBin(buf), 5)
		' The first two digits of tmc (the hour, 0-23) also fit in 5 bits, giving 5+5+1 = 11 bits.
		wTMC = "00000" : buf = CInt(Left(tmc, 2))
		wTMC = wDTC & Microsoft.VisualBasic.Right(wTMC & gfValToBin(buf), 5) & CStr(wBit)
		' Example: day 15, hour 9, minute 40 gives 01111 01001 1 = 979, and 979 = 16×60+19 gives
		' "GJ". A day of at least 1 makes the value at least 64, so the result is always two
		' characters.
		wTMC = gfBinToVal(wTMC) : buf = CInt(wTMC) : wTMC = gfValTo60(buf)
		'-- 3.HardID,PID,DTC,TMCをまとめる
		buf = hid & pid & wTMC
		'-- 3.Hard,PID,DTC,TMCをシャッフル
		For s = 1 To 9
			' buf is exactly nine characters only when pid has three characters; a shorter pid
			' leaves trailing elements empty.
			wID(s - 1) = Mid(buf, s, 1)
		Next
		' Source indices are 0-3 hardware, 4-6 product and 7-8 time, so the output order is h0 p0
		' t0 h1 p1 t1 h2 p2 h3, which is the order the divide functions unpick.
		buf = wID(0) & wID(4) & wID(7) & wID(1) & wID(5) & wID(8) & wID(2) & wID(6) & wID(3)
		For s = 1 To 9
			' Each position is shifted by its own offset within the 60-character alphabet.
			wID(s - 1) = gfIncChar(Mid(buf, s, 1), IncVal(s - 1))
		Next
		buf = ""
		For s = 0 To 8
			buf = buf & wID(s)
		Next
		gfCreateInstallID = buf
	End Function
	
	
	'****************************************************************************
	' 機能      : 解除確認用IDを作成する
	'
	' 返り値    : String 解除用ID
	'             最終桁が解除時はTMF=1
	'
	' 機能説明  : 1. HardwareIDをコード化する
	'             2. ProductID,作成日時をコード化する
	'             3. HardID,PID,DTC,TMCをまとめる
	'             4. HardID,PID,DTC,TMCをシャッフル
	'             5. IncChar
	'
	'****************************************************************************

	Public Function gfCreateKaijyoID(ByRef hid As String, ByRef pid As String, ByRef dtc As String, ByRef tmc As String) As String
		' Runs the same pipeline as gfCreateInstallID with a different offset table. Because hid
		' is ByRef, the caller's variable is overwritten with the 4-character reduced form.
		Dim wHID, wPID, wDTC, wTMC As String
		Dim wBit, IncVal(15), s As Short
		Dim buf As New Object
		Dim wID(15) As String
		IncVal(0) = 3 : IncVal(1) = 9 : IncVal(2) = 21 : IncVal(3) = 6 : IncVal(4) = 5
		IncVal(5) = 12 : IncVal(6) = 10 : IncVal(7) = 8 : IncVal(8) = 13
		'-- 注意(作成時確認用IDのIncValは9桁分しかない)
		'-- 0.HardwareIDを4桁にする
		hid = Mid(hid, 2, 1) & Mid(hid, 4, 1) & Mid(hid, 6, 1) & Mid(hid, 8, 1)
		'-- 1.HardwareIDをコード化する
		'-- 2.ProductID,作成日時をコード化する
		buf = New Object
		If gfVal(Mid(tmc, 3, 2)) < 30 Then
			wBit = 0
		Else
			wBit = 1
		End If
		wDTC = "00000" : buf = CInt(Microsoft.VisualBasic.Right(dtc, 2))
		wDTC = Microsoft.VisualBasic.Right(wDTC & gfValToBin(buf), 5)
		wTMC = "00000" : buf = CInt(Left(tmc, 2))
		wTMC = wDTC & Microsoft.VisualBasic.Right(wTMC & gfValToBin(buf), 5) & CStr(wBit)
		wTMC = gfBinToVal(wTMC) : buf = CInt(wTMC) : wTMC = gfValTo60(buf)
		'-- 3.HardID,PID,DTC,TMCをまとめる
		buf = hid & pid & wTMC
		'-- 3.Hard,PID,DTC,TMCをシャッフル
		For s = 1 To 9
			wID(s - 1) = Mid(buf, s, 1)
		Next
		buf = wID(0) & wID(4) & wID(7) & wID(1) & wID(5) & wID(8) & wID(2) & wID(6) & wID(3)
		For s = 1 To 9
			wID(s - 1) = gfIncChar(Mid(buf, s, 1), IncVal(s - 1))
		Next
		buf = ""
		For s = 0 To 8
			buf = buf & wID(s)
		Next
		gfCreateKaijyoID = buf
	End Function

	'****************************************************************************
	' 機能      : クリプト文字の生成
	'
	' 返り値    : 変換後の文字
	'
	' 機能説明  : 確認用IDの生成時、文字を逆変換するのに使用
	'
	'****************************************************************************
	Public Function gfIncChar(ByRef str_Renamed As Object, ByRef val_Renamed As Object) As String
		' Shifts one character by val positions within a 60-character alphabet that omits "O" and
		' "l". Example: "A" is position 11, and adding 13 gives 24, which is "N".
		Dim j As Short
		Dim CryptStr As String = "0123456789ABCDEFGHIJKLMNPQRSTUVWXYZabcdefghijkmnopqrstuvwxyz"
		Dim CryptStrLen As Short = Len(CryptStr)
		For j = 1 To CryptStrLen
			' If the character is not in the alphabet, the loop leaves j at 61, which after
			' wrapping acts like "0".
			If str_Renamed = Mid(CryptStr, j, 1) Then Exit For
		Next 
		j = j + val_Renamed
		' The single wrap in each direction is correct only for offsets between -60 and 60. For
		' example, "z" (60) plus 5 gives 65, which wraps to 5, "4".
		If j > 60 Then j = j - 60
		If j <= 0 Then j = j + 60
		gfIncChar = Mid(CryptStr, j, 1)
	End Function
	
	'****************************************************************************
	' 機能      : 確認用IDからライセンス情報を取り出す
	'
	' 機能説明  : 1. 確認IDを、8つの数字に変換する
	'             2. 最後の一桁(TMF)は、1桁2進数に変換する
	'             3. 先頭2桁(DTC)は、5桁2進数に変換する
	'             4. 途中2桁(TMC)は、5桁2進数に変換する
	'             5. 上記3,4,5の値を、7桁の60進数に変換する
	'             6. 上記60進数を11桁の2進数に変換する
	'             7. 5桁毎にDTC,TMCに分割し、さらにそれぞれを10進数に変換する
	'****************************************************************************
	Public Sub gsDevideKakuninID(ByVal KakuninID As String, ByRef hid As String, ByRef pid As String, ByRef dtc As String, ByRef tmc As String, ByRef tmf As Short)
		' Reverses the create pipeline: it shifts each character back, unpicks the reordering,
		' then turns the two time characters back into 11 bits and splits them into day, hour and
		' flag.
		Dim wID(15) As String
		Dim IncVal(15), s As Short
		Dim wTEXT As String
		
		IncVal(0) = 20 : IncVal(1) = 18 : IncVal(2) = 19 : IncVal(3) = 17 : IncVal(4) = 8
		IncVal(5) = 10 : IncVal(6) = 12 : IncVal(7) = 5 : IncVal(8) = 6
		For s = 1 To 9
			' Passing the negated offset makes gfIncChar undo a forward shift by the same amount.
			wID(s - 1) = gfIncChar(Mid(KakuninID, s, 1), (-1 * IncVal(s - 1)))
		Next
		' Positions 0,3,6,8 hold the hardware characters, 1,4,7 the product ID and 2,5 the packed
		' time, the inverse of the reordering in the create functions.
		hid = wID(0) & wID(3) & wID(6) & wID(8)
		pid = wID(1) & wID(4) & wID(7)
		wTEXT = (wID(2) & wID(5))
		
		wTEXT = gf60ToVal(wTEXT)
		' Left-pads to 11 bits so the fixed slices below line up even when the value is small.
		' Example: 979 becomes 01111010011.
		wTEXT = Right(New String("0"c, 11) & gfValToBin(wTEXT), 11)
		
		dtc = gfBinToVal(Mid(wTEXT, 1, 5))
		tmc = gfBinToVal(Mid(wTEXT, 6, 5))
		' The last bit is the half-hour flag, returned as 0 or 1.
		tmf = gfVal(gfBinToVal(Mid(wTEXT, 11, 1)))
	End Sub
	''' <summary>
	''' Its offset table equals gfCreateInstallID's, so it returns the hid, pid, day, hour and flag
	''' that function encoded.
	''' </summary>
	Public Sub gsDevideInstallID(ByVal KakuninID As String, ByRef hid As String, ByRef pid As String, ByRef dtc As String, ByRef tmc As String, ByRef tmf As Short)
		Dim wID(15) As String
		Dim IncVal(15), s As Short
		Dim wTEXT As String
		
		IncVal(0) = 13 : IncVal(1) = 15 : IncVal(2) = 11 : IncVal(3) = 7 : IncVal(4) = 3
		IncVal(5) = 9 : IncVal(6) = 21 : IncVal(7) = 6 : IncVal(8) = 5
		For s = 1 To 9
			wID(s - 1) = gfIncChar(Mid(KakuninID, s, 1), (-1 * IncVal(s - 1)))
		Next
		hid = wID(0) & wID(3) & wID(6) & wID(8)
		pid = wID(1) & wID(4) & wID(7)
		wTEXT = (wID(2) & wID(5))
		
		wTEXT = gf60ToVal(wTEXT)
		wTEXT = Right(New String("0"c, 11) & gfValToBin(wTEXT), 11)
		
		dtc = gfBinToVal(Mid(wTEXT, 1, 5))
		tmc = gfBinToVal(Mid(wTEXT, 6, 5))
		tmf = gfVal(gfBinToVal(Mid(wTEXT, 11, 1)))
	End Sub
	''' <summary>
	''' Same decoding as gsDevideKakuninID, using its own nine-entry offset table.
	''' </summary>
	Public Sub gsDevide解除確認ID(ByVal KakuninID As String, ByRef hid As String, ByRef pid As String, ByRef dtc As String, ByRef tmc As String, ByRef tmf As Short)
		Dim wID(15) As String
		Dim IncVal(15), s As Short
		Dim wTEXT As String
		
		IncVal(0) = 6 : IncVal(1) = 5 : IncVal(2) = 12 : IncVal(3) = 10 : IncVal(4) = 8
		IncVal(5) = 13 : IncVal(6) = 15 : IncVal(7) = 11 : IncVal(8) = 7
		For s = 1 To 9
			wID(s - 1) = gfIncChar(Mid(KakuninID, s, 1), (-1 * IncVal(s - 1)))
		Next
		hid = wID(0) & wID(3) & wID(6) & wID(8)
		pid = wID(1) & wID(4) & wID(7)
		wTEXT = (wID(2) & wID(5))
		
		wTEXT = gf60ToVal(wTEXT)
		wTEXT = Right(New String("0"c, 11) & gfValToBin(wTEXT), 11)
		
		dtc = gfBinToVal(Mid(wTEXT, 1, 5))
		tmc = gfBinToVal(Mid(wTEXT, 6, 5))
		tmf = gfVal(gfBinToVal(Mid(wTEXT, 11, 1)))
	End Sub
	
	
	'****************************************************************************
	' 機能      : シーザー変換
	'
	' 返り値    : 変換後の終了日
	'
	' 機能説明  : スクランブル文字列を文字列に変換する
	'
	'****************************************************************************
	Public Function gfDecodeStr(ByRef str_Renamed As String) As String
		' Replaces each character with its two-digit zero-based alphabet index. Example: "A1"
		' becomes "1001"; a character outside the alphabet yields "60".
		Dim i, Cnt, j As Short
		Dim CryptStr As String = "0123456789ABCDEFGHIJKLMNPQRSTUVWXYZabcdefghijkmnopqrstuvwxyz"
		Cnt = Len(str_Renamed)
		For i = 1 To Cnt
			
			For j = 1 To Len(CryptStr)
				If Mid(str_Renamed, i, 1) = Mid(CryptStr, j, 1) Then Exit For
			Next 
			gfDecodeStr = gfDecodeStr & VB6.Format(j - 1, "00")
		Next 
	End Function

	'****************************************************************************
	' 機能      : シーザー変換の逆変換
	'
	' 返り値    : 変換後の終了日
	'
	' 機能説明  : 文字列をスクランブル文字列に変換する
	'
	'****************************************************************************
	Public Function gfEncodeStr(ByRef str_Renamed As String) As String
		' Inverse of gfDecodeStr: each pair of digits becomes the alphabet character at that
		' index, so "1001" becomes "A1". A pair outside 0-59 appends nothing.
		Dim i, Cnt, j As Short
		Dim CryptStr As String
		gfEncodeStr = ""
		CryptStr = "0123456789ABCDEFGHIJKLMNPQRSTUVWXYZabcdefghijkmnopqrstuvwxyz"
		
		Cnt = Len(str_Renamed)
		For i = 1 To Cnt Step 2
			
			For j = 0 To Len(CryptStr)
				If gfVal(Mid(str_Renamed, i, 2)) = j Then Exit For
			Next 
			gfEncodeStr = gfEncodeStr & Mid(CryptStr, j + 1, 1)
		Next 
	End Function

	'****************************************************************************
	' 機能      : 作成時確認IDから時間情報を得る
	'
	' 機能説明  : 1. IDを解体し、各々のIDパーツを得る
	'
	'****************************************************************************
	Public Function gfCheck確認ID(ByRef KakuninID As String) As Boolean
		' Accepts the ID only if it decodes to a still-open time window and a matching hardware
		' ID. On success it stores the hardware and product IDs; on any failure it shows an error
		' and returns the default False.
		Dim hid, pid, dtc, tmc As String
		Dim tmf As Short
		gsDevideKakuninID(KakuninID, hid, pid, dtc, tmc, tmf)
		If Check作成時間(dtc, tmc, tmf) Then
			If Not gfCheckHardID(hid) Then
				'-- コピーでＨＤＩＤが異なる。終了
				MsgBox("認証に失敗しました。" & vbCrLf & "弊社サポートまでお問い合わせ下さい。", MsgBoxStyle.Critical, "Label Canvas")
			Else
				' Flag 0 selects the update that writes the decoded IDs rather than clearing them.
				Writeライセンス情報(0, hid, pid)
				gfCheck確認ID = True
			End If
		Else
			MsgBox("認証に失敗しました。" & vbCrLf & "弊社サポートまでお問い合わせ下さい。", MsgBoxStyle.Critical, "Label Canvas")
		End If
	End Function
	
	''' <summary>
	''' Computes the deadline from the decoded day and hour and reports whether the current local
	''' time is still before it. dtc and tmc are padded in place, and the caller's variables change
	''' with them.
	''' </summary>
	Private Function Check作成時間(ByRef dtc As String, ByRef tmc As String, ByRef tmf As Short) As Boolean
		Dim cdt, ctm, dbo As String
		'-- 1.作成日時には有効期限が含まれている
		'      確認IDの作成日為は、ＩＤの作成日付　有効期限はＩＤの作成時間
		dtc = gfRight("00" & dtc, 2) : tmc = gfRight("00" & tmc, 2)
		' Year and month come from the first six characters of gfDateToStr, the day from the ID,
		' and minutes and seconds are zero.
		cdt = Left(gfDateToStr, 6) & dtc : ctm = tmc & "0000"
		' With hour 9, flag 0 gives a deadline of 10:00:00 and flag 1 gives 10:30:00 on that day.
		If tmf = 0 Then
			dbo = NextTime(cdt, ctm, 60)
		Else
			dbo = NextTime(cdt, ctm, 90)
		End If
		'-- 2.確認
		cdt = VB6.Format(Today, "yyyymmdd") : ctm = VB6.Format(TimeOfDay, "hhmmss")
		' Both sides are fixed-width 14-digit strings (yyyymmddhhmmss), so string order equals
		' time order.
		If cdt & ctm < dbo Then
			'-- OK
			Check作成時間 = True
		Else
			'-- NG
			Check作成時間 = False
		End If
	End Function
	''' <summary>
	''' Compares the given value with characters 2, 4, 6 and 8 of this machine's hardware ID, the
	''' same reduction the create functions apply.
	''' </summary>
	Public Function gfCheckHardID(ByRef hid As String) As Boolean
		Dim s As String
		s = gfGetHardID()
		s = Mid(s, 2, 1) & Mid(s, 4, 1) & Mid(s, 6, 1) & Mid(s, 8, 1)
		If s = hid Then
			gfCheckHardID = True
		Else
			gfCheckHardID = False
		End If
	End Function
	'****************************************************************************
	' 機能      : 解除用確認IDを検証する
	'
	' 返り値    : 検証結果によって、メッセージを返す
	'
	' 機能説明  : 1. IDを解体し、各々のIDパーツを得る
	'             2. 認証が解除状態の時のみ、起動時間のチェックを行う
	'
	'****************************************************************************
	
	Public Function gfCheck解除確認ID(ByRef KakuninID As String) As Boolean
		Dim hid, pid, dtc, tmc As String
		Dim tmf As Short
		' Unlike gfCheck確認ID, success here clears the stored hardware ID and sets LicStatus to 0.
		gsDevide解除確認ID(KakuninID, hid, pid, dtc, tmc, tmf)
		
		If Check作成時間(dtc, tmc, tmf) Then
			'-- 1.Hardware IDが異なればNG
			If Not gfCheckHardID(hid) Then
				MsgBox("解除に失敗しました。" & vbCrLf & "弊社サポートまでお問い合わせ下さい。", MsgBoxStyle.Critical, "Label Canvas")
			Else
				'-- 4.認証情報を消去する
				Writeライセンス情報(1, "", "")
				gfCheck解除確認ID = True
			End If
		Else
			MsgBox("解除に失敗しました。" & vbCrLf & "弊社サポートまでお問い合わせ下さい。", MsgBoxStyle.Critical, "Label Canvas")
		End If
	End Function
	''' <summary>
	''' Adds n minutes to a yyyymmdd date and hhmmss time and returns yyyymmddhhmmss. Minutes carry
	''' into hours, days, months and years.
	''' </summary>
	Private Function NextTime(ByRef dtc As String, ByRef tmc As String, ByRef n As Short) As String
		Dim YY, mm, dd, hh, nn, ss As Short
		Dim buf, e_dt As String
		
		YY = gfVal(Mid(dtc, 1, 4))
		mm = gfVal(Mid(dtc, 5, 2))
		dd = gfVal(Mid(dtc, 7, 2))
		hh = gfVal(Mid(tmc, 1, 2))
		nn = gfVal(Mid(tmc, 3, 2))
		ss = gfVal(Mid(tmc, 5, 2))
		'-- 終了時間（分）を求める
		nn = gfVal(nn) + n
		' Only one hour is ever carried, so results are correct only when minutes plus n stay
		' below 120; the callers pass 60 or 90.
		If nn >= 60 Then
			nn = nn - 60
			hh = hh + 1
			If hh >= 24 Then
				hh = 0
				dd = dd + 1
				buf = gfEndMonth(CStr(YY), CStr(mm))
				' gfEndMonth supplies the month's last day; passing it rolls over to day 1 of the
				' next month, and past December to the next year.
				If gfVal(buf) < dd Then
					dd = 1 : mm = mm + 1
					If mm > 12 Then
						mm = 1 : YY = YY + 1
					End If
				End If
			End If
		End If
		
		e_dt = Microsoft.VisualBasic.Right("0000" & CStr(YY), 4)
		e_dt = e_dt & Microsoft.VisualBasic.Right("00" & CStr(mm), 2)
		e_dt = e_dt & Microsoft.VisualBasic.Right("00" & CStr(dd), 2)
		e_dt = e_dt & Microsoft.VisualBasic.Right("00" & CStr(hh), 2)
		e_dt = e_dt & Microsoft.VisualBasic.Right("00" & CStr(nn), 2)
		e_dt = e_dt & Microsoft.VisualBasic.Right("00" & CStr(ss), 2)
		NextTime = e_dt
	End Function
	
	
	
	
	'****************************************************************************
	' 機能      : HD=0以外のHarwareIDを返す
	'
	'****************************************************************************
	Public Function gfGetHardID() As String
		' Converts the disk serial number to its absolute value in hexadecimal, left-padded to
		' eight characters. An empty serial gives eight zeros.
		Dim s As String
		
		s = funcGetHDSerialNo()
		If s <> "" Then
			If s < 0 Then s = -CDbl(s)
			s = Hex(CInt(s))
			
		Else
			'-- できごと：HDのシリアルが取得できない
		End If
		gfGetHardID = Microsoft.VisualBasic.Right(New String("0"c, 8) & s, 8)
	End Function

	'****************************************************************************
	' 機能      : 10進数を2進数に変換する
	'
	' 返り値    : 変換後の値を返す
	'
	'****************************************************************************
	Public Function gfValToBin(ByRef v As Integer) As String
		' Repeated division by 2 builds the digits from the right. The Do loop runs at least once,
		' so 0 gives "0"; 5 gives "101".
		Dim buf As Integer
		Dim c As String
		buf = v
		Do 
			c = buf Mod 2 & c : buf = buf \ 2
		Loop While buf > 0
		gfValToBin = c
	End Function
	Public Function gfValTo60(ByRef v As Integer) As String
		' Same scheme in base 60 with the shared alphabet, so 979 gives "GJ" and 0 gives "0".
		Dim w As String
		Dim buf As Integer
		Dim c As String
		w = "0123456789ABCDEFGHIJKLMNPQRSTUVWXYZabcdefghijkmnopqrstuvwxyz"
		buf = v
		Do 
			c = Mid(w, CStr(buf Mod 60) + 1, 1) & c : buf = buf \ 60
		Loop While buf > 0
		gfValTo60 = c
	End Function
	
	
	
	'****************************************************************************
	' 機能      : ２進数を10進数に変換する
	'
	' 返り値    : 変換後の値を返す
	'
	'****************************************************************************
	Public Function gfBinToVal(ByRef s As String) As Integer
		' Weights bits from the rightmost character; any character other than "1" counts as 0, and
		' an empty string gives 0.
		Dim buf, j As Short
		Dim c As Integer
		For j = Len(s) To 1 Step -1
			If Mid(s, j, 1) = "1" Then c = c + 2 ^ buf
			buf = buf + 1
		Next 
		gfBinToVal = c
	End Function
	Public Function gf60ToVal(ByRef s As String) As Integer
		' Each character's zero-based alphabet index is multiplied by its power of 60. Example:
		' "GJ" = 16×60+19 = 979.
		Dim buf, j, i As Short
		Dim c As Integer
		Dim w As String
		w = "0123456789ABCDEFGHIJKLMNPQRSTUVWXYZabcdefghijkmnopqrstuvwxyz"
		For j = Len(s) To 1 Step -1
			For i = 1 To Len(w)
				If Mid(w, i, 1) = Mid(s, j, 1) Then Exit For
			Next 
			' An unmatched character leaves i at 61, so it contributes 60 times its weight.
			i = i - 1
			c = c + i * 60 ^ buf
			buf = buf + 1
		Next 
		gf60ToVal = c
	End Function
	
	
	
	'****************************************************************************
	' 機能      : ライセンス情報を消去する
	'
	' 備考      :1. 使用者が変更された場合
	'****************************************************************************
	Private Sub Writeライセンス情報(ByRef f As Short, ByRef hid As String, ByVal pid As String)
		' Updates every row of TBL_USER inside one transaction. Flag 0 stores the hardware ID and,
		' in mode 2, also the product ID; any other flag clears the hardware ID and resets
		' LicStatus to 0.
		Dim sql As String
		Dim cnn As ADODB.Connection
		Dim cmd As ADODB.Command
		Dim sLCPath As String
		Dim conn As String
		
		sLCPath = gvSCPath & "GLB.LB"
		
		'-- DataSource Name (available in a block)
		conn = "Provider=Microsoft.Jet.OLEDB.4.0;"
		conn = conn & "Data Source=" & sLCPath & ";"
		conn = conn & "Jet OLEDB:Engine Type=5;"
		conn = conn & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
		
		'-- 接続生成
		cnn = New ADODB.Connection
		
		'-- 接続オープン
		With cnn
			.Open(conn) : .CursorLocation = CursorLocationEnum.adUseClient
		End With
		
		If f = 0 Then
			'-- 使用者で変更するものはkcodeとkname
			sql = "    UPDATE TBL_USER"
			sql = sql & " SET HardwareID = ?"
			' In mode 2 the global gcProductID is updated to match the value being stored.
			If gcライセンス認証 = 2 Then
				sql = sql & " , ProductID = ?"
				gcProductID = pid
			End If
		Else
			sql = "    UPDATE TBL_USER"
			sql = sql & " SET HardwareID = ''"
			sql = sql & "   , LicStatus  = 0"
		End If
		
		'-- 開始
		cnn.BeginTrans()
		
		cmd = New ADODB.Command
		cmd.ActiveConnection = cnn
		cmd.CommandText = sql
		If f = 0 Then
			' ADODB binds "?" placeholders by position, so parameters must be appended in the
			' order they appear in the SQL.
			cmd.Parameters.Append(cmd.CreateParameter("HardwareID", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, hid))
			If gcライセンス認証 = 2 Then
				cmd.Parameters.Append(cmd.CreateParameter("ProductID", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, pid))
			End If
		End If
		cmd.Execute()
		
		'-- コミット
		cnn.CommitTrans()
		
		'-- クローズ＆破棄
		cnn.Close()
		cnn = Nothing
		
	End Sub
	
	Public Sub gsライセンス解除()
		' After the user confirms, it clears the hardware ID and sets LicStatus to 2, shows
		' LicenseFormD, closes the databases and ends the process. Cancel leaves everything
		' unchanged.
		Dim msg As String
		Dim sLCPath As String
		Dim mcResult As Short
		Dim sql As String
		Dim cnn As ADODB.Connection
		Dim conn As String
		
		sLCPath = gvSCPath & "GLB.LB"
		
		'-- 解除報告フォーム (リストの場合)
		msg = "このソフトを別のＰＣで使用する場合、ライセンス登録の解除を行い、" & vbCrLf
		msg = msg & "新たに別のＰＣで、再度ライセンス登録を行って下さい。" & vbCrLf
		msg = msg & "ライセンス登録の解除を行うと､再度ライセンス登録を行うまで" & vbCrLf
		msg = msg & "このソフトを起動することが出来なくなります。" & vbCrLf & vbCrLf
		msg = msg & "ライセンス登録の解除を行いますか？"
		mcResult = MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, "Label Canvas")
		
		'-- 「OK」なら
		If mcResult = MsgBoxResult.Ok Then
			'-- DataSource Name (available in a block)
			conn = "Provider=Microsoft.Jet.OLEDB.4.0;"
			conn = conn & "Data Source=" & sLCPath & ";"
			conn = conn & "Jet OLEDB:Engine Type=5;"
			conn = conn & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
			
			'-- 接続生成
			cnn = New ADODB.Connection
			
			'-- 接続オープン
			With cnn
				.Open(conn) : .CursorLocation = CursorLocationEnum.adUseClient
			End With
			
			sql = "    UPDATE TBL_USER"
			sql = sql & " SET HardwareID = ''"
			' Status 2 is the value gsCheckLic tests to choose LicenseFormD on later startups.
			sql = sql & "   , LicStatus  = 2"
			
			'-- 開始
			cnn.BeginTrans()
			
			cnn.Execute(sql)
			
			'-- コミット
			cnn.CommitTrans()
			
			'-- クローズ＆破棄
			cnn.Close()
			cnn = Nothing
			
			LicenseFormD.ShowDialog()
			LicenseFormD.Dispose()
			
			'-- 終了処理
			Call InitDBaseEC()
			' These cleanup calls must come before End, because End terminates the program
			' immediately without running further code.
			Call gsCloseDataBase()
			
			End
		End If
		
	End Sub
End Module
