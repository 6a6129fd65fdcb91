' Loads measurement files of two layouts into per-slot arrays chosen by index, and shows cursor
' readings on a scatter graph. ReadHead101 parses a header whose numeric fields are 16-byte ASCII
' text, and ReadHead1000 reads binary integers and doubles. The matching ReadData function then
' fills the y, z and ae sample arrays, so the header must be read first. ReadData101 needs YSpeed
' and SampleSpeed, and ReadData1000 needs NumPoints. ReDrawA, drawCursor and dispCursorValue share
' CursorNo, CursorPos, MinX and MaxX with the loaded arrays to place the cursor and show
' interpolated values.
Imports System.IO
Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	'
	' ヘッダー部 (DRANEBEX-101/SD2700)
	'
	Private Sub ReadHead101(ByVal r As BinaryReader, ByVal index As Short)
		' ヘッダー部取得
		Dim buf(15) As Byte
		Dim high As Short
		Dim decimals As Short
		ResultBox.Text = "ファイルはCSR-101のデータです"
		' サンプル日時，時刻取得
		DateStr(index) = r.ReadBytes(16)
		' Date and time are kept as raw 16-byte arrays and are not decoded here.
		TimeStr(index) = r.ReadBytes(16)
		' A-mode
		buf = r.ReadBytes(16)
		' Only 'N' in the first byte or 'C' in the second byte sets the mode. Any other field
		' leaves AMeasMode(index) unchanged.
		If buf(0) = &H4EI Then	'N(I)
			AMeasMode(index) = NORMAL
		ElseIf buf(1) = &H43I Then	'C(I)
			AMeasMode(index) = CONST_MODE
		End If
		' Y方向最大測定値 [N] (0.1N)
		buf = r.ReadBytes(16)
		' Integer fields keep only the ASCII digits and skip everything else, so "  500" gives 500
		' and "1.5" gives 15.
		YFullScale(index) = 0
		For high = 0 To 15
			If &H30I <= buf(high) And buf(high) <= &H39I Then
				YFullScale(index) = YFullScale(index) * 10
				YFullScale(index) = YFullScale(index) + (buf(high) - &H30I)
			End If
		Next high
		' Z方向最大測定値 [kN] (0.01kN)
		buf = r.ReadBytes(16)
		ZEndLoad(index) = 0.0#
		decimals = -1
		For high = 0 To 15
			If &H30I <= buf(high) And buf(high) <= &H39I Then
				ZEndLoad(index) = ZEndLoad(index) * 10.0#
				ZEndLoad(index) = ZEndLoad(index) + (buf(high) - &H30I)
				' decimals stays -1 until a '.' appears and then counts the digits after it.
				' "12.34" builds 1234 with decimals 2, giving 12.34. Other characters, including
				' any sign, are skipped.
				If 0 <= decimals Then
					decimals = decimals + 1
				End If
			End If
			' A second '.' resets the count to 0, so only digits after the last point are scaled.
			' "1.2.3" builds 123 with decimals 1, giving 12.3.
			If buf(high) = &H2EI Then	'.(I)
				decimals = 0
			End If
		Next high
		If 0 < decimals Then
			For high = 1 To decimals
				ZEndLoad(index) = ZEndLoad(index) / 10.0#
			Next high
		End If
		' Y方向最大測定速度 [mm/s]
		buf = r.ReadBytes(16)
		YSpeed(index) = 0.0#
		decimals = -1
		For high = 0 To 15
			If &H30I <= buf(high) And buf(high) <= &H39I Then
				YSpeed(index) = YSpeed(index) * 10.0#
				YSpeed(index) = YSpeed(index) + (buf(high) - &H30I)
				If 0 <= decimals Then
					decimals = decimals + 1
				End If
			End If
			If buf(high) = &H2EI Then
				decimals = 0
			End If
		Next high
		If 0 < decimals Then
			For high = 1 To decimals
				YSpeed(index) = YSpeed(index) / 10.0#
			Next high
		End If
		' 測定サンプル
		Samples(index) = r.ReadBytes(32)
		' オペレータ
		Operators(index) = r.ReadBytes(32)
		' Z方向測定限界荷重 [kN] (0.01kN)
		buf = r.ReadBytes(16)
		ZStartLoad(index) = 0.0#
		decimals = -1
		For high = 0 To 15
			If &H30I <= buf(high) And buf(high) <= &H39I Then
				ZStartLoad(index) = ZStartLoad(index) * 10.0#
				ZStartLoad(index) = ZStartLoad(index) + (buf(high) - &H30I)
				If 0 <= decimals Then
					decimals = decimals + 1
				End If
			End If
			If buf(high) = &H2EI Then
				decimals = 0
			End If
		Next high
		If 0 < decimals Then
			For high = 1 To decimals
				ZStartLoad(index) = ZStartLoad(index) / 10.0#
			Next high
		End If
		' Z方向最大測定値 [N] (0.01N)
		buf = r.ReadBytes(16)
		' Parsed the same way as YFullScale: digits only, with no decimal scaling.
		ZFullScale(index) = 0
		For high = 0 To 15
			If &H30I <= buf(high) And buf(high) <= &H39I Then
				ZFullScale(index) = ZFullScale(index) * 10
				ZFullScale(index) = ZFullScale(index) + (buf(high) - &H30I)
			End If
		Next high
		' Z方向測定限界速度 [mm/s]
		buf = r.ReadBytes(16)
		ZSpeed(index) = 0.0#
		decimals = -1
		For high = 0 To 15
			If &H30I <= buf(high) And buf(high) <= &H39I Then
				ZSpeed(index) = ZSpeed(index) * 10.0#
				ZSpeed(index) = ZSpeed(index) + (buf(high) - &H30I)
				If 0 <= decimals Then
					decimals = decimals + 1
				End If
			End If
			If buf(high) = &H2EI Then
				decimals = 0
			End If
		Next high
		If 0 < decimals Then
			For high = 1 To decimals
				ZSpeed(index) = ZSpeed(index) / 10.0#
			Next high
		End If
		' 6 byte read
		r.ReadBytes(6)
		' Z方向フルスケールカウント
		ZFullCnt(index) = r.ReadInt16()
		' 15 同期パルス
		r.ReadInt16()
		' サンプリング速度レベル
		high = r.ReadInt16()
		' CShort rounds the division, and the loop then counts halvings until zero. A raw 120
		' gives 8, then 4, 2, 1 and 0 (CShort(0.5) rounds to even), so the level is 4. Any raw
		' value below 8 gives level 0. Later code indexes SampSpeed with this level minus 1.
		high = CShort(high / 15)
		SampleSpeed(index) = 0
		Do While 0 < high
			SampleSpeed(index) = SampleSpeed(index) + 1
			high = CShort(high / 2)
		Loop
		' Y方向フルスケールカウント
		YFullCnt(index) = r.ReadInt16()
		' 測定回数
		MeasTimes(index) = r.ReadInt16()
	End Sub
	'
	' ヘッダー部 (DRANEBEX-1000)
	'
	Private Sub ReadHead1000(ByVal r As BinaryReader, ByVal index As Short)
		' ヘッダ読み込み
		ResultBox.Text = "ファイルはCSR-1000のデータです"
		' サンプル日時
		DateStr(index) = r.ReadBytes(16)
		' サンプル時刻
		TimeStr(index) = r.ReadBytes(16)
		' 測定サンプル
		Samples(index) = r.ReadBytes(32)
		' オペレータ
		Operators(index) = r.ReadBytes(32)
		' A方向形式
		AMeasMode(index) = CShort(r.ReadInt32())
		' サンプリング速度
		SampleSpeed(index) = CShort(r.ReadInt32())
		' Y方向最大測定値
		YFullScale(index) = CShort(r.ReadInt32())
		' Y方向フルスケールカウント
		YFullCnt(index) = CShort(r.ReadInt32())
		' Y方向最大測定速度
		YSpeed(index) = r.ReadDouble()
		' 測定長さ [mm]
		Distance(index) = r.ReadInt32()
		' Z方向最大測定値 [0.1N]
		ZFullScale(index) = r.ReadInt32()
		' Z方向測定限界荷重 [kN]
		ZStartLoad(index) = r.ReadDouble()
		' Z方向最大測定値 [kN]
		ZEndLoad(index) = r.ReadDouble()
		' Z方向フルスケールカウント
		ZFullCnt(index) = CShort(r.ReadInt32())
		' 測定回数
		MeasTimes(index) = r.ReadInt16()
		' 総点数
		NumPoints(index) = r.ReadInt32()
		' 制御器種別
		r.ReadInt16()
		' カーソルX位置
		CursorPosX(index) = r.ReadInt32()
		' カーソル位置が不正な場合は0を設定する
		If CursorPosX(index) > 1440000 Then
			' dispCursorValue later overwrites CursorPosX with the nearest sample index.
			CursorPosX(index) = 0
		End If
		' ブランク
		r.ReadBytes(64)
		' X方向データ最大値
		DatMaxX(index) = Distance(index)
		' モード
		If AMeasMode(index) = CONST_MODE Then
			' In constant-load mode the end load is set equal to the start load.
			ZEndLoad(index) = ZStartLoad(index)
		End If
	End Sub
	'
	' データ部読み込み (DRANEBEX-101/SD2700)
	'
	Private Function ReadData101(ByVal fs As FileStream, ByVal r As BinaryReader, ByVal index As Short, ByVal measNum As Short, ByVal length As Long) As Boolean
		' データ部取得
		Dim valueNum As Short
		Dim pointNum As Short
		Dim offset As Integer
		Dim d As Double
		' False marks the slot as loaded from the 101 layout, and ReadData1000 sets True.
		IsVALRINIX(index) = False
		' データ部のファイルポインタを設定する
		offset = HEADER_LEN
		' Each measurement is a 32-byte block header whose Int16 at byte 30 gives its block count,
		' followed by valueNum*BLOCK_LEN bytes. The loop skips measNum-1 of them, so measNum 1
		' reads the first record directly. It returns False once the running offset passes the
		' file length.
		For i As Short = 1 To CShort(measNum - 1)
			fs.Seek(offset + 30, SeekOrigin.Begin)
			valueNum = r.ReadInt16()
			offset = offset + (32 + (valueNum * BLOCK_LEN))
			If length < offset Then
				Return False
			End If
		Next i
		' Reading the Int16 at offset+30 leaves the reader at offset+32, which is where the sample
		' triples begin.
		fs.Seek(offset + 30, SeekOrigin.Begin)
		valueNum = r.ReadInt16()
		' The whole selected record, including its 32-byte header, must fit in the file.
		If length < (offset + 32) + (valueNum * BLOCK_LEN) Then
			Return False
		End If
		' データ点数読み出し
		pointNum = CShort(valueNum * BLOCK_LEN / 2 / 3)
		NumPoints(index) = pointNum
		' データ用配列確保
		y(index) = New Short(pointNum) {}
		z(index) = New Short(pointNum) {}
		ae(index) = New Short(pointNum) {}
		' y(index), z(index), ae(index)読み出し
		For i As Short = 0 To CShort(pointNum - 1)
			y(index)(i) = r.ReadInt16()
			z(index)(i) = r.ReadInt16()
			ae(index)(i) = r.ReadInt16()
			' The first all-zero triple ends the data. NumPoints becomes its index, so that triple
			' and everything after it are excluded.
			If y(index)(i) = 0 And z(index)(i) = 0 And ae(index)(i) = 0 Then
				NumPoints(index) = i
				Exit For
			End If
		Next i
		'
		' Wsxデータの測定長さ[mm]を求める
		'
		d = NumPoints(index) * YSpeed(index) / SampSpeed(SampleSpeed(index) - 1)
		If d <> Int(d) Then
			Distance(index) = CInt(Int(d) + 1)
		Else
			Distance(index) = CInt(Int(d))
		End If
		'
		' 最大のXを求める
		'
		DatMaxX(index) = NumPoints(index) / SampSpeed(SampleSpeed(index) - 1) * YSpeed(index)
		Return True
	End Function
	'
	' データ部読み込み (DRANEBEX-1000)
	'
	Private Function ReadData1000(ByVal fs As FileStream, ByVal r As BinaryReader, ByVal index As Short, ByVal fileLength As Integer) As Boolean
		' データ部取得
		Dim x As Integer
		Dim i As Integer
		Dim blocknum As Integer
		Dim blocklen As Integer
		Dim length As Integer
		' True marks the slot as loaded from the 1000 layout.
		IsVALRINIX(index) = True
		' 総点数をセットする
		x = CInt(Int(NumPoints(index) * 2 / BLOCK_LEN))
		If NumPoints(index) Mod 64 <> 0 Then
			x = x + 1
		End If
		blocklen = x * BLOCK_LEN
		length = (blocklen * 3) + HEADER_LEN
		If fileLength < length Then
			Return False
		End If
		' データ用配列確保
		i = NumPoints(index)
		' Arrays have NumPoints+1 elements, and the last one stays 0.
		y(index) = New Short(i) {}
		z(index) = New Short(i) {}
		ae(index) = New Short(i) {}
		' ファイルポインタをセットする
		fs.Seek(HEADER_LEN, SeekOrigin.Begin)
		' y(index)読み出し
		For blocknum = 0 To i - 1
			y(index)(blocknum) = r.ReadInt16()
		Next blocknum
		' Seeking to each area boundary skips the padding left after the previous channel's
		' values.
		fs.Seek(HEADER_LEN + blocklen, SeekOrigin.Begin)
		' z(index)読み出し
		For blocknum = 0 To i - 1
			z(index)(blocknum) = r.ReadInt16()
		Next blocknum
		fs.Seek(HEADER_LEN + blocklen * 2, SeekOrigin.Begin)
		' ae(index)読み出し
		For blocknum = 0 To i - 1
			ae(index)(blocknum) = r.ReadInt16()
		Next blocknum
		Return True
	End Function
	'
	' Aパートグラフ再描画
	'
	Private Sub ReDrawA()
		' The cursor is hidden before the redraw and shown again afterwards, but only if it was
		' visible. Data is drawn only when drawFrameA returns True.
		Dim flag As Boolean = Me.ScatterGraph1.Cursors(CursorNo).Visible
		If flag = True Then
			Call drawCursor(False, CursorPos)
		End If
		If drawFrameA() = True Then
			Call drawDataA()
		End If
		If flag = True Then
			Call drawCursor(True, CursorPos)
		End If
	End Sub
	'
	' カーソル１
	'
	Private Sub drawCursor(ByVal flag As Boolean, ByRef CursorPos As Double)
		' The position is clamped to MinX..MaxX and then to the slot's Distance. With MinX 0, MaxX
		' 100, Distance 60 and cursor 80, the result is 60. Because the parameter is ByRef,
		' ReDrawA's call updates the form's CursorPos, which dispCursorValue then reads.
		If CursorPos < MinX Then
			CursorPos = MinX
		End If
		If MaxX < CursorPos Then
			CursorPos = MaxX
		End If
		If Distance(CursorNo) < CursorPos Then
			CursorPos = Distance(CursorNo)
		End If
		Me.ScatterGraph1.Cursors(CursorNo).Visible = flag
		Me.ScatterGraph1.Cursors(CursorNo).XPosition = CursorPos
		Call dispCursorValue()
	End Sub
	'
	' 表示
	'
	Private Sub dispCursorValue()
		Dim data(5) As Double
		Dim x As Integer
		If Me.ScatterGraph1.Cursors(CursorNo).Visible = True Then
			Me.XValTxtBox.Text = CursorPos.ToString("#0.000")
			' This is the nearest sample index. Cursor 5.0 with YSpeed 10 and SampSpeed 100 gives
			' x = 50. An index below 0, or at or past NumPoints, blanks the values.
			x = CInt(CursorPos / YSpeed(CursorNo) * SampSpeed(SampleSpeed(CursorNo) - 1))
			If 0 <= x And x < NumPoints(CursorNo) Then
				data(5) = (x * YSpeed(CursorNo) / SampSpeed(SampleSpeed(CursorNo) - 1))
				If CursorPos <> data(5) And 0 < x And x + 1 < NumPoints(CursorNo) Then
					' Interpolation uses the neighbour on the cursor's side of sample x. At the
					' first and the last sample the sample's own values are shown.
					If CursorPos < data(5) Then
						data(0) = ((x - 1) * YSpeed(CursorNo) / SampSpeed(SampleSpeed(CursorNo) - 1))
						data(1) = data(5)
						data(2) = y(CursorNo)(x - 1) / YFullCnt(CursorNo) * YFullScale(CursorNo)
						data(3) = y(CursorNo)(x) / YFullCnt(CursorNo) * YFullScale(CursorNo)
					ElseIf data(5) < CursorPos Then
						data(0) = data(5)
						data(1) = ((x + 1) * YSpeed(CursorNo) / SampSpeed(SampleSpeed(CursorNo) - 1))
						data(2) = y(CursorNo)(x) / YFullCnt(CursorNo) * YFullScale(CursorNo)
						data(3) = y(CursorNo)(x + 1) / YFullCnt(CursorNo) * YFullScale(CursorNo)
					End If
					' Linear interpolation between the two neighbouring samples. Samples at 4.9
					' and 5.0 with values 10 and 12 give 11 at cursor 4.95.
					data(4) = (data(3) - data(2)) / (data(1) - data(0)) * (CursorPos - data(0)) + data(2)
					' This test still reads data(5) as the sample position, so it must run before
					' data(5) is overwritten with the z result.
					If CursorPos < data(5) Then
						data(2) = z(CursorNo)(x - 1) / ZFullCnt(CursorNo) * ZFullScale(CursorNo)
						data(3) = z(CursorNo)(x) / ZFullCnt(CursorNo) * ZFullScale(CursorNo)
					ElseIf data(5) < CursorPos Then
						data(2) = z(CursorNo)(x) / ZFullCnt(CursorNo) * ZFullScale(CursorNo)
						data(3) = z(CursorNo)(x + 1) / ZFullCnt(CursorNo) * ZFullScale(CursorNo)
					End If
					data(5) = (data(3) - data(2)) / (data(1) - data(0)) * (CursorPos - data(0)) + data(2)
				Else
					' Raw counts are scaled as raw/FullCnt*FullScale, so a raw 1000 with FullCnt
					' 2000 and FullScale 50 shows 25.
					data(4) = y(CursorNo)(x) / YFullCnt(CursorNo) * YFullScale(CursorNo)
					data(5) = z(CursorNo)(x) / ZFullCnt(CursorNo) * ZFullScale(CursorNo)
				End If
				' The nearest sample index is stored back into CursorPosX, the same field the
				' DRANEBEX-1000 header fills.
				CursorPosX(CursorNo) = x
				' The figure in parentheses is the value multiplied by standard gravity, 9.80665.
				data(0) = data(4) * 9.80665
				data(1) = data(5) * 9.80665
				Me.YValTxtBox.Text = data(4).ToString("###0.00") + data(0).ToString(" (###0.00)")
				Me.ZValTxtBox.Text = data(5).ToString("###0.00") + data(1).ToString(" (###0.00)")
			Else
				Me.YValTxtBox.Text = ""
				Me.ZValTxtBox.Text = ""
			End If
			Me.XValLbl.Enabled = True
			Me.XValTxtBox.Enabled = True
			Me.YValLbl.Enabled = True
			Me.ZValLbl.Enabled = True
			Me.YValTxtBox.Enabled = True
			Me.ZValTxtBox.Enabled = True
		Else
			' With the cursor hidden, the readouts are cleared and disabled.
			Me.XValTxtBox.Text = ""
			Me.YValTxtBox.Text = ""
			Me.ZValTxtBox.Text = ""
			Me.XValLbl.Enabled = False
			Me.YValLbl.Enabled = False
			Me.ZValLbl.Enabled = False
			Me.XValTxtBox.Enabled = False
			Me.YValTxtBox.Enabled = False
			Me.ZValTxtBox.Enabled = False
		End If
	End Sub

End Class
