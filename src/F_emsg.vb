''' <summary>
''' Exact_msgbox が表示するメッセージ画面。
''' </summary>
Public Class F_emsg
End Class
