''' <summary>
''' Routes errors raised through RaiseError into Log_Error, logging only the Source text under fixed
''' names, beside public constants.
''' </summary>
Module modPublicDeclares

   Public Const MyUnhandledError As Short = 9999

    Public Sub RaiseError(ByRef ErrorNumber As Integer, ByRef Source As String, Optional ByRef ErrorObject As ErrObject = Nothing)

        Call Log_Error(Source, "winampmore", "R.E.")

    End Sub

    Public Const WA_SENDMESSAGE_TIMEOUT As Short = 5000
    Public Const WAID_openWinamp As Short = 3001
End Module
