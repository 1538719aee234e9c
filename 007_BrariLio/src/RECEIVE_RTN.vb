''' <summary>
''' clsProcRecv.ReceiveProc の戻り値（0:正常終了 1:受信データなし 101/201/301:格納エラー
''' 1000:通信処理中ERROR 9900:処理中止 9999:通信初期処理ERROR -1:ERROR）
''' </summary>
Public Enum RECEIVE_RTN
    OK = 0
    NOT_FILE = 1
    ERROR_DATA_FAILLT = 101
    ERROR_DATA_INTEGRITY = 201
    ERROR_PROC_DATA = 301
    NG_PROC = 1000
    CANCEL_TEXT_ERR = 9900
    NG_FILE = 9999
    CANCEL = -1
End Enum
