''' <summary>
''' This class implements the property interface.
''' </summary>
Public Class PropertyLib

    Implements PropertyLibImpl

    ''' <summary>
    ''' Stays Nothing when the constructor's PropertyFile creation throws; the lookup and update
    ''' methods then return their defaults without touching a file.
    ''' </summary>
    Private m_coPropertyFile As PropertyFile
    Private m_sDictionaryFile As String

    ''' <summary>
    ''' Only the catch blocks assign this, so it keeps the message of the latest failure and is
    ''' never cleared by a later successful call.
    ''' </summary>
    Private m_sErrorText As String = ""
    Public ReadOnly Property ErrorText As String Implements PropertyLibImpl.ErrorText
        Get
            Return m_sErrorText
        End Get
    End Property
    Public Sub New(valPropertyFile As String, valDictionaryFile As String)
        Try
            ' The dictionary path is stored after the property file is opened, so if opening
            ' throws, both fields stay unset and the message is kept in ErrorText.
            m_coPropertyFile = New PropertyLibrary.PropertyFile(valPropertyFile)
            m_sDictionaryFile = valDictionaryFile
        Catch ex As Exception
            m_sErrorText = ex.Message
        End Try
    End Sub

    Public Sub ShowPropertyDlg(valWndParent As IntPtr, Optional ByVal valFolder As String = Nothing, Optional ByVal valWidth As Integer = 0, Optional ByVal valHeight As Integer = 0, Optional ByVal valResizable As Boolean = False) Implements PropertyLibImpl.ShowPropertyDlg
        Try

            ' Show dialog
            Dim oDlg As frmPropertyDialog = New frmPropertyDialog(m_sDictionaryFile)
            If (oDlg IsNot Nothing) Then
                ' Set size
                If (valWidth <> 0) Then

                    oDlg.Width = valWidth

                End If
                If (valHeight <> 0) Then

                    oDlg.Height = valHeight

                End If

                ' A resizable request gives a sizable border; otherwise the dialog keeps a fixed
                ' border.
                oDlg.FormBorderStyle = If(valResizable, Windows.Forms.FormBorderStyle.Sizable, Windows.Forms.FormBorderStyle.FixedDialog)

                ' Control.FromHandle gives Nothing when the handle does not belong to a Windows
                ' Forms control, so the dialog may be shown with no owner.
                Dim coOwnerCtrl As Control = Control.FromHandle(valWndParent)
                oDlg.ShowDialog(m_coPropertyFile, valFolder, coOwnerCtrl)

            End If
        Catch ex As Exception
            m_sErrorText = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" when there is no property file or the lookup throws. A failed lookup sets valRes
    ''' to -1 and is not recorded in ErrorText.
    ''' </summary>
    Public Function GetParameterValue(ByVal valID As String, ByRef valRes As Long) As String Implements PropertyLibImpl.GetParameterValue
        GetParameterValue = ""
        Try
            ' valRes is reset to 0 before the lookup, so a caller can tell a thrown lookup (-1)
            ' apart from a missing file (0 with "").
            valRes = 0
            If Not m_coPropertyFile Is Nothing Then
                Try
                    GetParameterValue = m_coPropertyFile.GetParameterValue(valID)
                Catch ex As Exception
                    valRes = -1
                End Try
            End If
        Catch ex As Exception
            m_sErrorText = ex.Message
        End Try
    End Function
    Public Function SetParameterValue(ByVal valID As String, ByVal valValue As String) As Long Implements PropertyLibImpl.SetParameterValue
        ' Return code 1 means failure: no file, a False result from the file, or an exception; 0
        ' only when the file reports success.
        SetParameterValue = 1
        Try
            If Not m_coPropertyFile Is Nothing Then
                If (m_coPropertyFile.SetParameterValue(valID, valValue)) Then
                    SetParameterValue = 0
                End If
            End If
        Catch ex As Exception
            m_sErrorText = ex.Message
        End Try
    End Function
End Class
