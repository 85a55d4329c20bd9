Option Strict Off
Option Explicit On 
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.IO

Module Module1
    Public Form As New Form1
    Public FormT As New Form2
    Public FormT3 As New frmTouroku3
    Public FormU As New Form4
    Public FormU3 As New frmUpdate3
    Public intCount As Integer
    Public intCount2 As Integer
    Public intCount3 As Integer
    Public intCheck As Integer
    Public intCheck2 As Integer
    Public intCheck3 As Integer
    Public intCheck4 As Integer
    Public TextFile As StreamWriter
    Public intIndex As Integer
    Public intListViewCount As Integer
    Public strWebDataHosuName As String
    Public strWebDataLocalIpAddress As IPAddress
    Public strWebDataGrobalIpAddress As String
    Public wc As WebClient = New WebClient
    Public strInputId As String
    Public strInputPass As String
    Public strInputLogin As String
    Public strId As String
    Public strPass As String
    Public strUrl As String
    Public strInputIdT As String
    Public strInputPassT As String
    Public strInputLoginT As String
    Public strIdT As String
    Public strPassT As String
    Public strUrlT As String
    Public strOpenId As String
    Public strOpenPassword As String
    Public strOpenPassword2 As String
    Public strOpenTouroku As String
    Public strOpenUpdate As String
    Public strOpenIdVisible As String
    Public strOpenPassVisible As String
    Public strOpenPassIn1Visible As String
    Public strOpenPassIn2Visible As String
    Public strOpenPassIn3Visible As String
    Public strOpenPassIn4Visible As String
    Public strOpenPassIn5Visible As String
    Public strOpenPassIn6Visible As String
    Public strOpenPassIn7Visible As String
    Public strOpenPassIn8Visible As String
    Public strOpenPassIn9Visible As String
    Public strOpenCbIdEnabled As String
    Public strOpenCbPassEnabled As String
    Public strOpenGrobalId As String
    Public strOpenGroballPassword As String
    Public strOpenGrobalAddress As String
    Public strOpenMailSmtp As String
    Public strOpenMailId As String
    Public strOpenMailPassword As String
    Public strOpenMailAddress As String
    Public strOpenBMailSmtp As String
    Public strOpenBMailId As String
    Public strOpenBMailPassword As String
    Public strOpenBMailAddress As String
    Public intOpenCheck As Integer
    Public intOpen2Check As Integer
    Public strComent As String
    Public oleCn As New OleDb.OleDbConnection
    Public oleCmd As OleDb.OleDbCommand
    Public oleReader As OleDb.OleDbDataReader
    ''' <summary>
    ''' GetFullPath resolves against the current working directory when the module is first used,
    ''' not against the executable's folder.
    ''' </summary>
    Public AccessPath As String = System.IO.Path.GetFullPath("./access.mdb")
    Public AccessPath2 As String = System.IO.Path.GetFullPath("./autologin.mdb")
    Const WM_KEYDOWN As Integer = &H100
    Const WM_IME_CHAR As Integer = &H286
    Public Const HDN_FIRST As Integer = -300
    Public Const HDN_BEGINTRACKW As Integer = HDN_FIRST - 26
    Private Delegate Function D_EnumWindowsProc(ByVal hWnd As Integer, ByVal lParam As Integer) As Integer
    Private Delegate Function D_EnumChildWindowsProc(ByVal hWnd As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function EnumWindows Lib "user32.dll" (ByVal lpEnumFunc As D_EnumWindowsProc, ByVal lParam As Integer) As Integer
    Private Declare Function EnumChildWindows Lib "user32.dll" (ByVal hwndParent As Integer, ByVal lpEnumFunc As D_EnumChildWindowsProc, ByVal lParam As Integer) As Integer
    Private Declare Function GetClassName Lib "user32.dll" Alias "GetClassNameA" _
    (ByVal hWnd As Integer, ByVal lpClassName() As Byte, ByVal nMaxCount As Integer) As Integer
    Private Declare Function PostMessage Lib "user32.dll" Alias "PostMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> Public Structure NMHDR
        Public hwndFrom As Integer
        Public idfrom As Integer
        Public code As Integer
    End Structure
    Public Class ListViewListner
        Inherits NativeWindow
        ''' <summary>
        ''' WM_NOTIFY (0x4E) reaches the list view from its header child, so the header's
        ''' notifications are caught here.
        ''' </summary>
        Public Const WM_NOTIFY As Integer = 78
        Sub New(ByVal lvw As ListView)
            MyBase.New()
            AssignHandle(lvw.Handle)
        End Sub
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            If m.Msg = WM_NOTIFY Then
                Dim nmhdrVal As NMHDR
                Dim ptr As Object = System.Runtime.InteropServices.Marshal.PtrToStructure(m.LParam, _
                    GetType(NMHDR))
                nmhdrVal = DirectCast(ptr, NMHDR)
                ' HDN_BEGINTRACKW is -326. Returning 1 for it cancels the drag, so the user cannot
                ' resize columns.
                If nmhdrVal.code = HDN_BEGINTRACKW Then
                    m.Result = New System.IntPtr(1)
                    Exit Sub
                End If
            End If
            ' Every other message, including other notifications, must still reach the default
            ' handler or the list view stops working.
            MyBase.WndProc(m)
        End Sub
    End Class
    Private colFormVal As New Microsoft.VisualBasic.Collection
    Private blnEndFlag As Boolean = False
    Public Sub SetWebFormValue(ByVal col As Microsoft.VisualBasic.Collection)
        colFormVal = col
        ' The flag is reset so a second fill can run after an earlier one stopped the enumeration.
        blnEndFlag = False
        'すべてのウィンドウに対してEnumWindowsProcを呼び出す
        EnumWindows(AddressOf EnumWindowsProc, 0)
    End Sub
    Public Function EnumWindowsProc(ByVal hWnd As Integer, ByVal lParam As Integer) As Integer
        'すべての子ウィンドウに対してEnumChildWindowsProcを呼び出す
        EnumChildWindows(hWnd, AddressOf EnumChildWindowsProc, 0)
        ' Once a browser pane has been filled, returning 0 stops EnumWindows, so only the first
        ' matching pane gets the values.
        If blnEndFlag = True Then
            Return 0
        Else
            Return 1
        End If
    End Function
    Private Function EnumChildWindowsProc(ByVal hWnd As Integer, ByVal lParam As Integer) As Integer
        Dim objStackTrace As New System.Diagnostics.StackTrace(False)
        Dim strClassName As String = objStackTrace.GetFrame(0).GetMethod().ReflectedType.FullName
        Dim strMethodName As String = objStackTrace.GetFrame(0).GetMethod().Name
        Dim wincname() As Byte
        ' 256 bytes (0 to 255), enough for the 255 passed to GetClassName.
        ReDim wincname(255)
        Dim tcname As String = ""
        '子ウィンドウのクラスを取得
        GetClassName(hWnd, wincname, 255)
        'Null文字を取り除く
        tcname = StripNulls(wincname)
        'クラスがInternet Explorer_Serverの場合
        If tcname.ToLower = "internet explorer_server" Then

            Dim lngChange As Integer
            Dim strString As String
            Dim i As Integer

            '値をセット
            For lngChange = 1 To colFormVal.Count

                ' When intCheck3 is not 0, nothing is typed but the Tab presses still happen, so
                ' the focus moves past the same number of fields.
                If intCheck3 = 0 Then
                    strString = CStr(colFormVal(lngChange))

                    '文字列をセット
                    For i = 0 To strString.Length - 1
                        ' SendMessage is synchronous, so each character is handled before the next
                        ' is sent and before the Tab queued below.
                        SendMessage(hWnd, WM_IME_CHAR, Asc(CStr(strString.Substring(i, 1))), 0)
                    Next '文字数分ループ
                End If


                'Tabキーを押す
                PostMessage(hWnd, WM_KEYDOWN, System.Windows.Forms.Keys.Tab, 30)

            Next 'ループ

            '列挙を終了するため0を返す
            blnEndFlag = True
            Return 0

        Else
            Return 1

        End If
    End Function
    Private Function StripNulls(ByVal bytOrg() As Byte) As String
        Dim intPos As Integer
        Dim sRet As String
        ' GetClassNameA returns ANSI bytes, read here as Shift-JIS. The text is cut at the first
        ' null so unused buffer bytes are dropped.
        sRet = Encoding.GetEncoding("SHIFT-JIS").GetString(bytOrg)
        intPos = sRet.IndexOf(vbNullChar)
        If intPos >= 0 Then sRet = sRet.Substring(0, intPos)
        Return sRet
    End Function
End Module
