Option Strict On
Option Explicit On

Imports System.Threading

''' <summary>
''' Every member is Shared, so all download threads and the form read and write the same results
''' array and flags.
''' </summary>
Class clsWebMultiVal
    Public Structure WEBMULTI
        Public url As String    'URL
        Public stm As Long      '開始時間
        Public etm As Long      '終了時間
        Public ztm As Long      '完了時間
        Public res As String    '読み込み結果
        Public ctp As String    'コンテンツタイプ
        Public dat As Byte()   'ダウンロードデータ
        Public exc As Exception 'Exception
        Public thr As Thread    'Threadクラス
        Public uch As String
    End Structure

    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so UBound gives -1 and loops over it run zero
    ''' times.
    ''' </summary>
    Public Shared WMultiVal() As WEBMULTI = {}     '結果取得クラス
    ''' <summary>
    ''' Guards WMultiVal. ReDim replaces the array, so the array itself cannot be the lock.
    ''' </summary>
    Public Shared ReadOnly WMultiLock As New Object
    Public Shared WMultiCan As Boolean = False 'キャンセルフラグ(True=キャンセルボタン押下)
    Public Shared WMultiEnd As Boolean = False 'メイン(全シーケンス終了)フラグ(True=終了)
End Class
