Imports System.Drawing
Imports System.Threading
Imports System.Threading.Thread
Imports System.Windows.Forms
Imports OperatorV3.AntriebsParameter
Imports OperatorV3.AntriebsUnitProfile


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDiagnosis
    Inherits System.Windows.Forms.Form

#Region "private variables"
    ''' <summary>
    ''' In the common serial mode notation this reads as no parity, 8 data bits and 1 stop bit. As a
    ''' suffix it needs the baud rate in front: "9600" &amp; DCBSuffix gives "9600,n,8,1".
    ''' </summary>
    Private Const DCBSuffix As String = ",n,8,1"
    ''' <summary>
    ''' This string holds exactly 40 '0' characters. Padding cut from it can supply at most 40
    ''' digits, so any wider width needs a longer source.
    ''' </summary>
    Private Const Zeros As String = "0000000000000000000000000000000000000000"
    ''' <summary>
    ''' A Boolean field defaults to False, so until set the form is treated as not online.
    ''' </summary>
    Private m_bOnline As Boolean
    ''' <summary>
    ''' This also defaults to False until assigned.
    ''' </summary>
    Private m_bCombinedSensor As Boolean
    ''' <summary>
    ''' This array stays Nothing until assigned. A For loop up to UBound on it, or a For Each over
    ''' it, throws while it is still Nothing.
    ''' </summary>
    Private m_sOfflineData() As String
    ''' <summary>
    ''' This string starts as Nothing. Concatenation with &amp; treats Nothing as an empty string,
    ''' but calling .Length or another member on it before assignment throws NullReferenceException.
    ''' </summary>
    Private m_sRecLine As String
    ''' <summary>
    ''' This defaults to 0, the same value as the index of the first page of a TabControl.
    ''' </summary>
    Private m_iActiveTab As Integer
    ''' <summary>
    ''' An Integer field defaults to 0. An unset value cannot be told apart from an explicitly
    ''' stored 0.
    ''' </summary>
    Private m_iConnectedTo As Integer

    Private m_bRecord As Boolean
    ''' <summary>
    ''' With VB's default integer overflow checking, incrementing past Integer.MaxValue (2147483647)
    ''' throws OverflowException rather than wrapping to a negative number.
    ''' </summary>
    Private m_iRecordCounter As Integer
    ''' <summary>
    ''' A Date field defaults to Date.MinValue. Until it is set, any duration computed from it comes
    ''' out huge rather than zero.
    ''' </summary>
    Private m_dStartDate As Date
    ''' <summary>
    ''' As an Integer this stamp has the same overflow limit as the counter. Offsets from it are
    ''' taken modulo 2^32, so they stay right across a wrap of the tick count.
    ''' </summary>
    Private m_iStartStamp As Integer

    ''' <summary>
    ''' These five arrays are declared without bounds, so each one is Nothing until it is assigned
    ''' or ReDim'd. UBound, Length or indexing before that throws. ReDim without Preserve discards
    ''' any samples already stored.
    ''' </summary>
    Private m_iTimeStamp() As Integer
    Private m_iRecordedPosition() As Integer
    Private m_iRecordedPositionKorr() As Integer
    Private m_iRecordedTorque() As Integer
    Private m_iRecordedTorqueKorr() As Integer

    ''' <summary>
    ''' Page indexes of TabControl in the designer's order; both EM6 groups are on the EM6 page.
    ''' </summary>
    Private Enum TabsEnum
        MaticInput = 0
        MaticOutput = 1
        MaticEM6_1 = 2
        MaticEM6_2 = 2
        Counter = 3
    End Enum

    ''' <summary>
    ''' Values ConnectTarget stores in m_iConnectedTo: 2 for the DMC02 (Atmel), 14 for the DMC14.
    ''' </summary>
    Private Enum ConnectedTo
        Atmel = 2
    End Enum
#End Region


End Class
