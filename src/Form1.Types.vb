' Declares the form's receive-mode enum, delegate signatures, and record structures, and handles
' Timer1 ticks. Each tick counts cntAftRcv down toward zero. When it reaches zero while fReceive
' is still set, the form shows a status message and redraws received data for the scale ID chosen
' in ComboBoxRcvSclId.
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "変数定義"

    '受信モード定数
    Public Enum RCV_MODE
        ANY = 0
        ETX = 1
        BCC = 2
        CR = 3
        ACK = 4
    End Enum

    '受信モード

    '受信中フラグ

    '定数

#End Region

#Region "デリゲート定義"
    Public Delegate Sub DispMessageDelegate(ByVal s As String)
    Public Delegate Sub DispPinStatusDelegate()

    Public Delegate Sub Rcvデータ格納Delegate()
#End Region

#Region "構造体定義"
    Private Structure RCV_DATA
        Dim hd As String
        Dim data As String
        Dim dp As Integer
    End Structure

    Private Structure SclInfo
        Dim id As Byte
        Dim fn As Byte
        Dim fname As String
        Dim dp As Byte
    End Structure

    Private Structure PluInfo
        Dim Use As Boolean
        Dim No As Byte
        Dim Name As String
        Dim Lo As Single
        Dim Hi As Single
        Dim Pa As Single
        Dim Jb As Byte
        Dim Pt As Single
        Dim Uw As Single
    End Structure
#End Region

#Region "タイマー"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim id As Byte
        ' The action runs only on the tick that takes cntAftRcv from 1 to 0. A counter already at
        ' 0 is left alone, so the action fires once per reload of the counter.
        If cntAftRcv > 0 Then
            cntAftRcv -= 1
            If cntAftRcv = 0 Then
                If fReceive Then
                    ' In CR mode, the countdown ending is treated as normal, so the message is
                    ' cleared. Every other mode reports it as an interrupted reception.
                    If RcvMode <> RCV_MODE.CR Then
                        DispMessage("受信中断 ※一旦[終了]して再送してください。")
                    Else
                        DispMessage("")
                    End If

                    ' SelectedIndex is -1 when nothing is chosen. CByte throws OverflowException
                    ' for an index above 255.
                    If ComboBoxRcvSclId.SelectedIndex <> -1 Then
                        id = CByte(ComboBoxRcvSclId.SelectedIndex)
                        受信データはかり指定表示(id)
                    End If
                End If
            End If
        End If
    End Sub
#End Region

End Class
