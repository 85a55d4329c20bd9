' Runs a bounded pool of worker threads that fetch a queue of HTTP or local file URLs held in the
' shared clsWebMultiVal.WMultiVal array, and also offers shared helpers for single requests.
' Callers reset the queue with Init, append URLs with AddUrls, then run Start, which loops on the
' calling thread and launches DownloadData on a new thread for each slot in order while capping
' how many are in flight. Each worker writes its content type, final URL, body bytes and a save
' note back into its own slot, and may also write the body under the save folder. A slot is then
' closed by Success or Abort, or by Start's timeout check. Terminate sets the end flag that makes
' Start return. WMultiLock guards the appends, the scheduling pass and the workers' result writes.
Option Explicit On

Imports System.Web
Imports System.Drawing.Imaging


''' <summary>
''' Each slot moves through tick stamps: stm zero means not started, stm set with etm zero means a
''' worker is running, etm set means fetched or failed, and ztm set means closed. MinEnd holds the
''' last index of the leading run of closed slots, so scheduling scans only after it; it belongs to
''' the instance, so Init and Start should be called on the same object.
''' </summary>
Class clsWebMultiThread

	'要素終了インデックス(最低)
	Private MinEnd As Integer = -1

	'スレッドインデックス
	Private WbmIdx As Integer

	'
	' *********************************************************************************
	'  機能　: インスタンス生成の処理
	'  返り値: なし
	'  機能説明: データの初期化
	' *********************************************************************************
	'
	Public Sub New()
	End Sub
	'
	' *********************************************************************************
	'  機能　: インスタンス生成の処理。
	'  返り値: なし
	'  機能説明: スレッドインデックスを保持。
	' *********************************************************************************
	'
	Public Sub New(ByRef _wmIdx As Integer)
		' Only the slot index is kept; the worker reads and writes that one slot of the shared
		' array.
		WbmIdx = _wmIdx
	End Sub

	'
	' *********************************************************************************
	'  機能　 : WEBデータ取得構造体の初期化処理
	'  返り値 : なし
	' *********************************************************************************
	'
	Public Sub Init()
		Dim thisMthNam As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
		Dim nowNamespace As String = thisMthNam.ReflectedType.FullName
		Dim nowMethod As String = thisMthNam.Name

		Try
			SyncLock clsWebMultiVal.WMultiLock
				Dim buf As String = System.AppDomain.CurrentDomain.BaseDirectory
				' Makes relative file paths resolve against the application folder.
				System.IO.Directory.SetCurrentDirectory(buf)
				' Clearing MinEnd along with the array keeps Start from treating indexes of the
				' old queue as closed; both flags are cleared so a new Start run can launch
				' workers again.
				MinEnd = -1
				ReDim clsWebMultiVal.WMultiVal(-1)
				clsWebMultiVal.WMultiEnd = False
				clsWebMultiVal.WMultiCan = False
			End SyncLock
		Catch ex As Exception
			Call WriteTraceLog(nowNamespace & "." & nowMethod, ex)
		End Try
	End Sub

	'
	' *********************************************************************************
	'  機能　 : 取得データ配列にデータを追加
	'  返り値 : なし
	' *********************************************************************************
	'
	Public Sub AddUrls(ByVal urls() As String)
		Dim thisMthNam As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
		Dim nowNamespace As String = thisMthNam.ReflectedType.FullName
		Dim nowMethod As String = thisMthNam.Name

		Try
			SyncLock clsWebMultiVal.WMultiLock
				' idxBase is the first new slot: for an empty array UBound is -1, giving 0; with 3
				' slots and 2 URLs it is 3 and the array grows to indexes 0 to 4. An empty urls
				' array leaves the size unchanged.
				Dim idxBase As Integer = UBound(clsWebMultiVal.WMultiVal) + 1
				ReDim Preserve clsWebMultiVal.WMultiVal(idxBase + UBound(urls))
				For ii As Integer = 0 To UBound(urls)
					'既存インデックス以降のデータに格納
					clsWebMultiVal.WMultiVal(idxBase + ii).url = ""
					clsWebMultiVal.WMultiVal(idxBase + ii).res = ""
					clsWebMultiVal.WMultiVal(idxBase + ii).ctp = ""
					clsWebMultiVal.WMultiVal(idxBase + ii).uch = ""
					' A non-empty URL leaves the slot's times at zero so Start schedules it; an
					' empty one is stamped started, ended and closed at once with no data, so it
					' is never fetched and does not hold back MinEnd.
					If urls(ii) <> "" Then
						'URL指定ありの場合
						clsWebMultiVal.WMultiVal(idxBase + ii).url = urls(ii)
					Else
						'URL指定なしの場合は終了とする
						clsWebMultiVal.WMultiVal(idxBase + ii).stm = Now.Ticks()
						clsWebMultiVal.WMultiVal(idxBase + ii).etm = Now.Ticks()
						clsWebMultiVal.WMultiVal(idxBase + ii).ztm = Now.Ticks()
						ReDim clsWebMultiVal.WMultiVal(idxBase + ii).dat(-1)
					End If
				Next
			End SyncLock
		Catch ex As Exception
			Call WriteTraceLog(nowNamespace & "." & nowMethod, ex)
		End Try
	End Sub

	'
	' *********************************************************************************
	'  機能　 : 指定要素を中止する処理
	'  返り値 : なし
	' *********************************************************************************
	'
	Public Sub Abort(ByVal idx As Integer)
		Dim thisMthNam As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
		Dim nowNamespace As String = thisMthNam.ReflectedType.FullName
		Dim nowMethod As String = thisMthNam.Name

		Try

			' Setting WMultiCan stops Start's inner loop from launching any further workers until
			' Init clears it, so aborting any one slot halts new downloads for the whole queue.
			If clsWebMultiVal.WMultiCan = False Then
				clsWebMultiVal.WMultiCan = True
			End If

			' Indexes past the end are ignored, and slots already closed are left as they are.
			If idx <= UBound(clsWebMultiVal.WMultiVal) Then

				'終了は無視する
				If clsWebMultiVal.WMultiVal(idx).ztm <= 0 Then

					'開始済みで終了していない要素を強制終了する
					If (clsWebMultiVal.WMultiVal(idx).stm > 0) And (clsWebMultiVal.WMultiVal(idx).etm <= 0) Then
						If clsWebMultiVal.WMultiVal(idx).thr IsNot Nothing Then
							Try
								clsWebMultiVal.WMultiVal(idx).thr.Abort()
							Catch ex As Exception
								'thrも∅
							End Try
						End If
						clsWebMultiVal.WMultiVal(idx).exc = New Exception("※※中止のため強制終了しました。")
						clsWebMultiVal.WMultiVal(idx).etm = Now.Ticks()
					End If

					clsWebMultiVal.WMultiVal(idx).ztm = Now.Ticks()

				End If

			End If

		Catch ex As Exception
			Call WriteTraceLog(nowNamespace & "." & nowMethod, ex)
		End Try

	End Sub

	'
	' *********************************************************************************
	'  機能　 : 指定要素を成功終了で終了とする処理
	'  返り値 : なし
	' *********************************************************************************
	'
	Public Sub Success(ByVal idx As Integer)
		Dim thisMthNam As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
		Dim nowNamespace As String = thisMthNam.ReflectedType.FullName
		Dim nowMethod As String = thisMthNam.Name

		Try
			' Clearing ctp, dat and exc drops the fetched body and error, and setting ztm closes
			' the slot so Start can move MinEnd past it and count one fewer slot against the
			' limit.
			clsWebMultiVal.WMultiVal(idx).ctp = Nothing
			clsWebMultiVal.WMultiVal(idx).dat = Nothing
			clsWebMultiVal.WMultiVal(idx).exc = Nothing
			clsWebMultiVal.WMultiVal(idx).ztm = Now.Ticks()
		Catch ex As Exception
			Call WriteTraceLog(nowNamespace & "." & nowMethod, ex)
		End Try
	End Sub

	'
	' *********************************************************************************
	'  機能　 : 全要素の終了処理
	'  返り値 : なし
	' *********************************************************************************
	'
	Public Sub Terminate()
		Dim thisMthNam As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
		Dim nowNamespace As String = thisMthNam.ReflectedType.FullName
		Dim nowMethod As String = thisMthNam.Name

		Try

			' The end flag makes Start return at its next check; each slot is then aborted, which
			' also sets WMultiCan.
			clsWebMultiVal.WMultiEnd = True

			For ii As Integer = 0 To UBound(clsWebMultiVal.WMultiVal)
				Abort(ii)
			Next

		Catch ex As Exception
			Call WriteTraceLog(nowNamespace & "." & nowMethod, ex)
		End Try

	End Sub

	'
	' *********************************************************************************
	'  機能　 : 取得開始処理
	'  返り値 : なし
	' *********************************************************************************
	'
	Public Sub Start()
		' Runs until WMultiEnd is set, pumping the Windows message queue between passes. Each
		' outer pass waits, then the inner loop starts workers one at a time until the queue is
		' fully started, the limit is reached or a stop flag is set.
		Dim thisMthNam As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
		Dim nowNamespace As String = thisMthNam.ReflectedType.FullName
		Dim nowMethod As String = thisMthNam.Name

		Dim nowIdx As Integer
		Dim chkIdx As Integer
		Dim wthNum As Integer
		Dim thr As System.Threading.Thread
		Dim wmt As clsWebMultiThread
		Dim sec As Long
		Dim ii As Integer

		While (True)

			Try

				'全終了
				If clsWebMultiVal.WMultiEnd = True Then
					Exit While
				End If

				'全要素終了済みの場合
				If MinEnd >= UBound(clsWebMultiVal.WMultiVal) Then
					' MinEnd at the last index means every slot is closed; polling every 10 ms
					' waits for AddUrls to append more.
					System.Threading.Thread.Sleep(10)
					Continue While
				End If

				' The pause between passes is WebThreadSlp seconds cut into 100 ms sleeps: 0.25
				' gives Int(2.5) = 2 sleeps, about 200 ms; anything under 0.1 falls to a single 1
				' ms sleep.
				wthNum = CInt(Int((UrlCheckClass.WebThreadSlp * 1000 / 100)))
				If wthNum > 0 Then
					For kk As Integer = 1 To wthNum
						System.Threading.Thread.Sleep(100)
						System.Windows.Forms.Application.DoEvents()
					Next
				Else
					System.Threading.Thread.Sleep(1)
					System.Windows.Forms.Application.DoEvents()
				End If

				While (True)

					'全終了
					If clsWebMultiVal.WMultiEnd = True Then
						Exit While
					End If

					'全中止
					If clsWebMultiVal.WMultiCan = True Then
						Exit While
					End If

					' The whole pass runs under WMultiLock, so AddUrls cannot grow the array and
					' workers cannot post results while slots are counted and a new worker is
					' assigned.
					SyncLock clsWebMultiVal.WMultiLock

						'はみ出しているデータがあれば最低サイズを更新
						For ii = MinEnd + 1 To UBound(clsWebMultiVal.WMultiVal)
							'終了している場合
							If clsWebMultiVal.WMultiVal(ii).ztm > 0 Then
								'最低終了位置が指定された位置より後の場合
								If MinEnd < ii Then
									' Advances over closed slots and stops at the first open one,
									' so MinEnd only ever covers a closed prefix.
									MinEnd = ii
								End If
							Else
								Exit For
							End If
						Next

						'最低終了位置インデックスから未開始のデータを検索
						For ii = MinEnd + 1 To UBound(clsWebMultiVal.WMultiVal)
							'未開始のデータの場合
							If clsWebMultiVal.WMultiVal(ii).stm <= 0 Then
								' Leaves ii at the first unstarted slot; if there is none the loop
								' runs out and ii ends at UBound + 1.
								Exit For
							End If

							'開始済み未終了の場合
							If clsWebMultiVal.WMultiVal(ii).etm <= 0 Then
								' Ticks are 100 ns units, so dividing by 10,000,000 gives seconds;
								' with WebTimeout 30 a worker still running after more than 40 s
								' is aborted, marked failed and closed in one step.
								sec = (Now.Ticks() - clsWebMultiVal.WMultiVal(ii).stm) / 10000000
								'タイムアウトの場合(タイムアウトから10秒以上経過でも終了していない場合は強制終了)
								If sec > (UrlCheckClass.WebTimeout + 10) Then
									'中止
									Try
										clsWebMultiVal.WMultiVal(ii).thr.Abort()
									Catch ex As Exception
										'thrも∅
									End Try
									clsWebMultiVal.WMultiVal(ii).exc = New Exception("※※タイムアウトのため強制終了しました。")
									clsWebMultiVal.WMultiVal(ii).etm = Now.Ticks()
									clsWebMultiVal.WMultiVal(ii).ztm = Now.Ticks()
								End If
							End If

						Next

						'すべてのデータが終了してる場合
						If ii > UBound(clsWebMultiVal.WMultiVal) Then
							' Every slot after MinEnd is already started, so nothing is left to
							' launch.
							Exit While
						End If

						' nowIdx counts running slots and chkIdx counts started slots not yet
						' closed, which includes fetched results still waiting for Success or
						' Abort. Either reaching WebThreadNum blocks new starts: with a limit of
						' 3, two running and one unconsumed result already stop the next launch.
						nowIdx = 0
						chkIdx = 0

						'未終了に移ったら同時接続数カウント開始
						For jj As Integer = MinEnd + 1 To UBound(clsWebMultiVal.WMultiVal)

							'開始フラグを持つデータの場合
							If clsWebMultiVal.WMultiVal(jj).stm > 0 Then

								'終了していない場合
								If clsWebMultiVal.WMultiVal(jj).etm <= 0 Then
									nowIdx += 1
									'既存の取得スレッド数以上の場合
									If nowIdx >= UrlCheckClass.WebThreadNum Then
										Exit For
									End If
								End If

								'終了していない場合
								If clsWebMultiVal.WMultiVal(jj).ztm <= 0 Then
									chkIdx += 1
									'既存の取得スレッド数以上の場合
									If chkIdx >= UrlCheckClass.WebThreadNum Then
										Exit For
									End If
								End If
							End If
						Next

						'同時接続数に達している場合は、次の待機まで開始しない
						If nowIdx >= UrlCheckClass.WebThreadNum Or chkIdx >= UrlCheckClass.WebThreadNum Then
							Exit While
						End If

						' The worker gets the slot index found above; its result writes wait for
						' this lock, so thr and stm are recorded before it can post an end time.
						wmt = New clsWebMultiThread(ii)
						thr = New Threading.Thread(AddressOf wmt.DownloadData)
						thr.Start()
						clsWebMultiVal.WMultiVal(ii).thr = thr
						clsWebMultiVal.WMultiVal(ii).stm = Now.Ticks()

						System.Windows.Forms.Application.DoEvents()
					End SyncLock

				End While

			Catch ex As Exception
				Call WriteTraceLog(nowNamespace & "." & nowMethod, ex)
			End Try

		End While

	End Sub

	'
	' *********************************************************************************
	'  機能　 : WEBデータを取得するためのスレッド処理
	'  返り値 : なし
	' *********************************************************************************
	'
	Public Sub DownloadData()
		' Fetches the URL of slot WbmIdx, works out a content type, decides whether to keep the
		' body (chk) and whether to save it to disk (dwn), then posts the results. A finished
		' fetch sets only etm and leaves closing to the consumer; any failure records exc and sets
		' both etm and ztm.
		Dim thisMthNam As System.Reflection.MethodBase = System.Reflection.MethodBase.GetCurrentMethod()
		Dim nowNamespace As String = thisMthNam.ReflectedType.FullName
		Dim nowMethod As String = thisMthNam.Name

		Dim stm As System.IO.Stream
		Dim readLen As Integer
		Dim req, typ, lcl, ext As String
		Dim sta As Integer
		Dim resp As System.Net.WebResponse = Nothing
		Dim fnd As Boolean
		Dim dwn As Boolean
		Dim dat As Byte()
		Dim buf As Byte()
		Dim idx As Integer
		Dim chk As Boolean
		Dim fil As String
		Dim uch As String

		stm = Nothing
		Try

			req = ""
			Try
				req = clsWebMultiVal.WMultiVal(WbmIdx).url
			Catch ex As Exception
				' A slot index no longer in the array ends the worker without touching any slot.
				Exit Sub
			End Try

			Dim reqUri As New Uri(req)
			chk = False
			dwn = False
			ReDim dat(-1)
			typ = ""
			lcl = ""
			uch = ""
			ext = ""

			fil = HttpUtility.UrlDecode(reqUri.AbsolutePath)

			sta = fil.LastIndexOf(".")
			If sta >= 0 Then
				ext = fil.Substring(sta + 1).ToLower()
			End If

			If reqUri.Scheme = "file" Then

				' A local URL with a query string goes to the error path and closes the slot with
				' this message.
				If req.IndexOf("?") >= 0 Then
					Throw New Exception("ローカルPATHのCGI未対応")
				End If

				' A trailing slash is taken as a folder, so DefaultIndex is appended and the path
				' and ext are worked out again for the new file name.
				If req.Substring(req.Length - 1, 1) = "/" Then
					req += UrlCheckClass.DefaultIndex
					reqUri = New Uri(req)
					fil = HttpUtility.UrlDecode(reqUri.AbsolutePath)
					sta = fil.LastIndexOf(".")
					If sta >= 0 Then
						ext = fil.Substring(sta + 1).ToLower()
					End If
				End If

				Dim FileReq As System.Net.FileWebRequest = System.Net.WebRequest.Create(req)
				resp = FileReq.GetResponse

				' Local files carry no content type, so one is picked from the extension; the
				' later tests match typ by substring, so these exact words decide what is kept and
				' saved.
				Select Case ext

					Case "html", "htm"
						typ = "text/html"
					Case "txt"
						typ = "text/plain"
					Case "gif"
						typ = "image/gif"
					Case "jpg", "jpeg"
						typ = "image/jpeg"
					Case "png"
						typ = "image/png"
					Case "tif", "tiff"
						typ = "image/tiff"
					Case "bmp"
						typ = "image/bmp"
					Case "pdf"
						typ = "pdf"
					Case "zip"
						typ = "zip"
					Case "lzh"
						typ = "lzh"
					Case "jar"
						typ = "java-archiver"
					Case "gz"
						typ = "gzip"
					Case "tar"
						typ = "tar"
					Case "z"
						typ = "compress"
					Case "js"
						typ = "javascript"
					Case "vbs"
						typ = "vbscript"
					Case "css"
						typ = "css"
					Case "xls"
						typ = "excel"
					Case "doc"
						typ = "word"
					Case "exe"
						typ = "exe"
					Case Else

						' For other extensions the path is opened as an image and the MIME type of
						' the matching decoder is used; any failure leaves typ empty.
						typ = ""
						Try
							Dim Bmp As Bitmap = New Bitmap(req)
							For Each Ic As ImageCodecInfo In ImageCodecInfo.GetImageDecoders()
								If Ic.FormatID = Bmp.RawFormat.Guid Then
									typ = Ic.MimeType
									Exit For
								End If
							Next
							Bmp.Dispose()
						Catch ex As Exception
							'何もしません
						End Try

				End Select

			Else
				Dim HttReq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(req)
				HttReq.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1; GTB6; .NET CLR 1.1.4322; .NET CLR 2.0.50727)"
				HttReq.Timeout = UrlCheckClass.WebTimeout * 1000
				If UrlCheckClass.ProxyServer <> "" Then
					HttReq.Proxy = New System.Net.WebProxy(UrlCheckClass.ProxyServer)
				End If
				' GetResponse throws for error statuses and timeouts, which closes the slot
				' through the outer handler.
				resp = HttReq.GetResponse

				' typ is lowercased for the substring tests below; lcl is the final URL after any
				' redirects and stays empty for local files.
				typ = resp.ContentType.ToLower

				lcl = resp.ResponseUri.AbsoluteUri

			End If

			' fnd marks a dynamic URL: one with a question mark when JdgQstMrk is on, or one whose
			' extension is listed in JdgCgiExt.
			fnd = False

			If fnd = False And UrlCheckClass.JdgQstMrk = True Then
				If req.IndexOf("?") >= 0 Then
					fnd = True
				End If
			End If

			If fnd = False Then
				For ii As Integer = 0 To UBound(UrlCheckClass.JdgCgiExt)
					If ext = UrlCheckClass.JdgCgiExt(ii) Then
						fnd = True
						Exit For
					End If
				Next
			End If

			' Saving needs both a save folder and a top URL; then static pages on the top URL's
			' host are saved, and images, style sheets and scripts are saved whatever their host
			' or query.
			If UrlCheckClass.WebSaveFolder <> "" And UrlCheckClass.UrlTopDir <> "" Then
				If fnd = False AndAlso New Uri(UrlCheckClass.UrlTopDir).Host = reqUri.Host Then
					dwn = True
				End If
				If typ.IndexOf("image") >= 0 Then
					dwn = True
				End If
				If typ.IndexOf("css") >= 0 Then
					dwn = True
				End If
				If typ.IndexOf("script") >= 0 Then
					dwn = True
				End If
			End If

			' chk keeps the body for the consumer when the content type contains any ChkCnTyp
			' entry; for dynamic URLs it is dropped unless ChkCnTypCgi is on, except for the top
			' URL itself.
			For idx = 0 To UBound(UrlCheckClass.ChkCnTyp)
				If typ.IndexOf(UrlCheckClass.ChkCnTyp(idx)) >= 0 Then
					chk = True
					Exit For
				End If
			Next

			If chk = True Then
				If req = UrlCheckClass.UrlTopDir Then
				Else
					If fnd = True And UrlCheckClass.ChkCnTypCgi = False Then
						chk = False
					End If
				End If
			End If

			' The body is read in 100 KB chunks and appended to dat; the last short chunk is
			' trimmed because CopyTo copies the whole source array. Reads of 102400 and then 5000
			' bytes leave dat at 107400 bytes.
			If chk = True Or dwn = True Then
				stm = resp.GetResponseStream
				Dim pos As Integer = 0
				Do
					ReDim buf(102399)
					readLen = stm.Read(buf, 0, buf.Length)
					If readLen > 0 Then
						ReDim Preserve dat(pos + readLen - 1)
						If readLen <> buf.Length Then
							ReDim Preserve buf(readLen - 1)
						End If
						buf.CopyTo(dat, pos)
						pos += readLen
					End If
				Loop While (readLen > 0)
			End If

			If dwn = True Then

				Try

					Dim topDir As String = ""
					Dim relPath As String = ""
					Dim flname As String = ""
					Dim savePath As String = ""
					' The four empty strings are passed to RelFilQue and read back afterwards as
					' the save path and its parts.
					Call clsUrlUtil.RelFilQue(req, UrlCheckClass.WebSaveFolder, UrlCheckClass.DefaultIndex, topDir, relPath, flname, savePath)

					Dim datWork() As Byte = dat

					' With SaveRelPath on, the file gets the output of ChgLocalUrl, while the slot
					' still receives dat.
					If UrlCheckClass.SaveRelPath = True Then
						datWork = clsUrlUtil.ChgLocalUrl(req, UrlCheckClass.UrlTopDir, UrlCheckClass.WebSaveFolder, UrlCheckClass.DefaultIndex, dat, typ, Nothing)
					End If

					Dim saveDir As String = System.IO.Path.GetDirectoryName(savePath)

					If saveDir <> "" And IO.Directory.Exists(saveDir) = False Then
						IO.Directory.CreateDirectory(saveDir)
					End If

					Dim fs As System.IO.FileStream = Nothing
					Dim fw As System.IO.BinaryWriter = Nothing
					Try
						fs = New System.IO.FileStream(savePath, System.IO.FileMode.Create, System.IO.FileAccess.Write)
						fw = New System.IO.BinaryWriter(fs)
						fw.Write(datWork)
					Catch ex As Exception
						Throw ex
					Finally
						If fw Is Nothing = False Then
							fw.Close()
						End If
						If fs Is Nothing = False Then
							fs.Close()
						End If
					End Try

					' uch is a NUL-separated note: 1, relPath and flname for files under the top
					' URL whose relative path differs from the file name, or 9, the request URL
					' and topDir for files from elsewhere; otherwise it stays empty.
					If req.IndexOf(UrlCheckClass.UrlTopDir) = 0 Then
						If relPath <> flname Then
							uch = "1" & Chr(0) & relPath & Chr(0) & flname
						End If
					Else
						uch = "9" & Chr(0) & req & Chr(0) & topDir
					End If
				Catch ex As Exception
					' A failure while saving is only logged; the fetch itself still counts as
					' done.
					Call WriteTraceLog(nowNamespace & "." & nowMethod, ex)
				End Try
			End If

			' A body read only for saving is dropped, so the slot holds data only when chk is set.
			If chk = False Then
				ReDim dat(-1)
			End If
			Try
				' Under the lock, so that AddUrls does not copy the array meanwhile and lose these.
				SyncLock clsWebMultiVal.WMultiLock
					clsWebMultiVal.WMultiVal(WbmIdx).uch = uch
					clsWebMultiVal.WMultiVal(WbmIdx).res = lcl
					clsWebMultiVal.WMultiVal(WbmIdx).ctp = typ
					clsWebMultiVal.WMultiVal(WbmIdx).dat = dat
					clsWebMultiVal.WMultiVal(WbmIdx).etm = Now.Ticks()
				End SyncLock
			Catch ex As Exception
				Exit Try
			End Try
		Catch ex As Exception
			Try
				SyncLock clsWebMultiVal.WMultiLock
					' An exception already recorded for the slot is kept rather than replaced.
					If clsWebMultiVal.WMultiVal(WbmIdx).exc Is Nothing Then
						clsWebMultiVal.WMultiVal(WbmIdx).exc = ex
					End If
					clsWebMultiVal.WMultiVal(WbmIdx).etm = Now.Ticks()
					clsWebMultiVal.WMultiVal(WbmIdx).ztm = Now.Ticks()
				End SyncLock
			Catch ex2 As Exception
				Exit Try
			End Try
		Finally
			' Stream and response are closed on every path, including errors and the early exit.
			If stm Is Nothing = False Then
				'リソースの解放
				stm.Close()
				stm = Nothing
			End If
			If resp Is Nothing = False Then
				resp.Close()
				resp = Nothing
			End If
		End Try

	End Sub

	'
	' *********************************************************************************
	'  機能　 : 指定URLの存在確認
	'  返り値 : True - 処理成功、False - 処理失敗
	' *********************************************************************************
	'
	Public Shared Function IsExistUrl(ByVal url As String) As Boolean
		' For HTTP, a URL exists when GetResponse returns without throwing, so error statuses,
		' timeouts and malformed URLs all give False. For file URLs, a trailing slash gets
		' DefaultIndex appended and the resulting string is checked with File.Exists.
		Dim resp As System.Net.WebResponse = Nothing

		Try

			Dim reqUri As New Uri(url)

			If reqUri.Scheme <> "file" Then

				Dim httReq As System.Net.HttpWebRequest = _
							System.Net.WebRequest.Create(url)
				httReq.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1; GTB6; .NET CLR 1.1.4322; .NET CLR 2.0.50727)"
				httReq.Timeout = UrlCheckClass.WebTimeout * 1000
				If UrlCheckClass.ProxyServer <> "" Then
					httReq.Proxy = New System.Net.WebProxy(UrlCheckClass.ProxyServer)
				End If
				resp = httReq.GetResponse

			Else

				If url.Substring(url.Length - 1, 1) = "/" Then
					url += UrlCheckClass.DefaultIndex
				End If
				Return IO.File.Exists(url)
			End If

		Catch ex As Exception
			Return False
		Finally
			If resp Is Nothing = False Then
				resp.Close()
				resp = Nothing
			End If
		End Try

		Return True

	End Function

	'
	' *********************************************************************************
	'  機能　 : 指定URLのContentLength
	'  返り値 : ContentLength
	' *********************************************************************************
	'
	Public Shared Function GetContentLength(ByVal url As String) As Long
		' Returns the response's ContentLength for HTTP, which can be -1 when the server sends no
		' length, or the file size for local URLs; any failure gives 0.
		Dim resp As System.Net.WebResponse = Nothing

		Try

			Dim reqUri As New Uri(url)

			If reqUri.Scheme <> "file" Then

				Dim httReq As System.Net.HttpWebRequest = _
							System.Net.WebRequest.Create(url)
				httReq.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1; GTB6; .NET CLR 1.1.4322; .NET CLR 2.0.50727)"
				httReq.Timeout = UrlCheckClass.WebTimeout * 1000
				If UrlCheckClass.ProxyServer <> "" Then
					httReq.Proxy = New System.Net.WebProxy(UrlCheckClass.ProxyServer)
				End If
				resp = httReq.GetResponse
				Return resp.ContentLength
			Else
				If url.Substring(url.Length - 1, 1) = "/" Then
					url += UrlCheckClass.DefaultIndex
				End If

				Return New IO.FileInfo(url).Length
			End If

		Catch ex As Exception
			Return 0
		Finally
			If resp Is Nothing = False Then
				resp.Close()
				resp = Nothing
			End If
		End Try

		Return 0

	End Function

	'
	' *********************************************************************************
	'  機能　 : 指定URLのResponseUrl
	'  返り値 : ResponseUrl
	' *********************************************************************************
	'
	Public Shared Function GetResponseUrl(ByVal url As String) As String
		Dim resp As System.Net.WebResponse = Nothing

		Try

			Dim reqUri As New Uri(url)

			If reqUri.Scheme <> "file" Then

				Dim httReq As System.Net.HttpWebRequest = _
							System.Net.WebRequest.Create(url)
				httReq.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1; GTB6; .NET CLR 1.1.4322; .NET CLR 2.0.50727)"
				httReq.Timeout = UrlCheckClass.WebTimeout * 1000
				If UrlCheckClass.ProxyServer <> "" Then
					httReq.Proxy = New System.Net.WebProxy(UrlCheckClass.ProxyServer)
				End If
				resp = httReq.GetResponse
				Return resp.ResponseUri.AbsoluteUri
			Else

				Dim lpath = System.Web.HttpUtility.UrlDecode(reqUri.AbsolutePath)
				lpath = "/" + System.IO.Path.GetFileName(lpath)
				If url.LastIndexOf(lpath) = url.Length - lpath.Length And lpath.IndexOf(".") < 0 And lpath.Substring(lpath.Length - 1, 1) <> "/" Then
					Return url + "/"
				Else
					Return url
				End If

			End If

		Catch ex As Exception
			Return url
		Finally
			If resp Is Nothing = False Then
				resp.Close()
				resp = Nothing
			End If
		End Try

		Return url

	End Function

	'
	' *********************************************************************************
	'  機能　  　: 指定URLの取得
	'  返り値 　: 取得データの格納された配列
	' *********************************************************************************
	'
	Public Shared Function GetWebPage(ByVal url As String) As Byte()
		' Reads the whole body with the same 100 KB chunk loop as DownloadData and returns it,
		' empty when the body is empty. Unlike the other helpers it passes errors on to the
		' caller, and only HTTP requests send Accept-Language ja.
		Dim stm As System.IO.Stream = Nothing
		Dim resp As System.Net.WebResponse = Nothing


		Try
			Dim reqUri As New Uri(url)
			Dim rt1(-1) As Byte
			Dim readLen As Integer
			Dim wlen As Integer

			If reqUri.Scheme = "file" Then
				Dim FileReq As System.Net.FileWebRequest = System.Net.WebRequest.Create(url)
				resp = FileReq.GetResponse
			Else
				Dim HttReq As System.Net.HttpWebRequest = System.Net.WebRequest.Create(url)
				HttReq.Headers.Add("Accept-Language", "ja")
				HttReq.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1; GTB6; .NET CLR 1.1.4322; .NET CLR 2.0.50727)"
				HttReq.Timeout = UrlCheckClass.WebTimeout * 1000
				If UrlCheckClass.ProxyServer <> "" Then
					HttReq.Proxy = New System.Net.WebProxy(UrlCheckClass.ProxyServer)
				End If
				resp = HttReq.GetResponse
			End If

			stm = resp.GetResponseStream

			wlen = 0

			Do
				Dim b(102399) As Byte
				readLen = stm.Read(b, 0, b.Length)
				If readLen > 0 Then
					ReDim Preserve rt1(wlen + readLen - 1)
					If readLen <> b.Length Then
						ReDim Preserve b(readLen - 1)
					End If
					b.CopyTo(rt1, wlen)
					wlen += readLen
				End If
			Loop While (readLen > 0)

			Return rt1

		Catch ex As Exception
			'非対応URLです
			Throw ex
		Finally
			If stm Is Nothing = False Then
				'リソースの解放
				stm.Close()
				stm = Nothing
			End If
			If resp Is Nothing = False Then
				'リソースの解放
				resp.Close()
				resp = Nothing
			End If
		End Try

	End Function

End Class
