''' <summary>
''' Declares a contract for opening a property dialog over a parent window handle, and for reading
''' and writing string parameter values by ID, each reporting an Int64 result.
''' </summary>
Public Interface PropertyLibImpl
    Sub ShowPropertyDlg(ByVal valWndParent As IntPtr, Optional ByVal valFolder As String = Nothing, Optional ByVal valWidth As Integer = Nothing, Optional ByVal valHeight As Integer = Nothing, Optional ByVal valResizable As Boolean = Nothing)
    Function GetParameterValue(ByVal valID As String, ByRef valRes As Int64) As String
    Function SetParameterValue(ByVal valID As String, ByVal valValue As String) As Int64

    ReadOnly Property ErrorText() As String

End Interface
