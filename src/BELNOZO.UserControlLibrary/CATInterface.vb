' Sends a payment amount to a card terminal through the native ksnetcomm library. CATInterface is
' the public entry point: each call makes a fresh CATControl (or SMTCatControl) and returns its
' result. CATControl reads the port number and speed from the user settings, opens the serial link
' bound to a hidden form's window handle, and builds one text telegram. It frames the telegram
' with control bytes and a checksum, writes it, and closes the link again. A shared counter
' numbers successive telegrams.
Imports System.Runtime.InteropServices
Imports System.Text

Public Class CATInterface
    Private m_Control As CATControl

    Public Sub New()

    End Sub

    ''' <summary>
    ''' 면세금액, 과세금액을 입력하여 금액전송
    ''' </summary>
    ''' <param name="Prm_면세금액">면서금액</param>
    ''' <param name="Prm_과세금액">과세금액</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SendCATAmt(ByVal Prm_면세금액 As Integer, ByVal Prm_과세금액 As Integer) As Integer

        ' A new CATControl is made on every call, and the port is opened and closed inside that
        ' single send.
        m_Control = New CATControl
        Return m_Control.SendCATAmt(Prm_면세금액, Prm_과세금액)

    End Function

    Public Function SendSMTCATAmt(ByVal Prm_면세금액 As Integer, ByVal Prm_과세금액 As Integer) As Integer

        Dim SCA = New SMTCatControl()
        Return SCA.SendSMTCATAmt(Prm_면세금액, Prm_과세금액)

    End Function
End Class

Friend Class CATControl

    Private Declare Function CATSerialPort Lib "ksnetcomm.dll" (ByVal Prm_portNum As Integer, ByVal Ptrm_baudrate As Integer) As Integer
    Private Declare Function CATAsyncClose Lib "ksnetcomm.dll" () As Integer
    Private Declare Function CATAsyncOpen Lib "ksnetcomm.dll" (ByVal Prm_window As IntPtr) As Integer
    Private Declare Function CATAsyncWrite Lib "ksnetcomm.dll" (ByVal Prm_telegram() As Byte, ByVal Prm_telegramLength As Integer) As Integer
    Private Shared m_iCount As Integer = 1
    Public Sub New()



    End Sub

    Friend Function SendCATAmt(ByVal Prm_면세금액 As Integer, ByVal Prm_과세금액 As Integer) As Integer

        Dim frmtmp As ShadowForm = Nothing
        Try

            Dim SvcInfo = New OBROTRA.OKChart.Tool.UserSetting.VB6OKChartUserSetting

            Dim Prm_portNum As Integer = SvcInfo.KSNETPortNum
            Dim Ptrm_baudrate As Integer = SvcInfo.KSNETPortSpeed


            ' Return codes from the native calls are never checked, so the method reports 0
            ' whenever no exception is thrown.
            CATSerialPort(Prm_portNum, Ptrm_baudrate)
            frmtmp = New ShadowForm
            ' The hidden ShadowForm supplies the window handle for the async channel; the Finally
            ' block closes the channel before disposing the form.
            CATAsyncOpen(frmtmp.Handle)
            Dim buf As String = ""
            Dim m_과세금액 As Integer = Nothing
            Dim m_합계금액 As Integer = Nothing

            buf += "A1"
            buf += Space(2)
            buf += " "
            buf += " "
            If Prm_과세금액 <> 0 Then
                ' The tax field is taxable amount \ 11 with integer division, for example 11000
                ' gives 1000 and 10000 gives 909. The total is always tax-free plus taxable.
                m_과세금액 = Prm_과세금액 \ 11
                m_합계금액 = Prm_면세금액 + Prm_과세금액
            Else
                m_과세금액 = 0
                m_합계금액 = Prm_면세금액 + Prm_과세금액
            End If
            buf += m_합계금액.ToString.PadLeft(9, "0")

            buf += m_과세금액.ToString.PadLeft(9, "0")
            buf += Prm_면세금액.ToString.PadLeft(9, "0")
            buf += "000000000"
            buf += Space(6)
            buf += Space(12)
            ' Telegram number from the shared counter, zero-padded to four characters; above 9999
            ' only the first four digits are kept.
            buf += m_iCount.ToString.PadLeft(4, "0").Substring(0, 4)

            ' The body is 64 characters here (assuming amounts of at most nine digits), so the
            ' prefix is "0065": body length plus one, written as four digits.
            buf = String.Format("{0:0000}", buf.Length + 1) + buf

            ' Code page 949 is used; the digits and spaces in the body encode to one byte each.
            Dim b() As Byte = System.Text.Encoding.GetEncoding(949).GetBytes(buf)
            ' Length is b.Length + 3: a 2 byte at the start, then the body, a 3 byte, and a
            ' trailing checksum byte.
            Dim Str() As Byte = New Byte(b.Length + 2) {}
            Str(0) = 2
            Array.Copy(b, 0, Str, 1, b.Length)
            Str(Str.Length - 2) = 3
            Dim nSum As Byte = 0
            ' XOR of every byte after the leading 2, including the trailing 3. The last slot is
            ' still 0 here, so it does not change the sum.
            For i As Integer = 1 To Str.Length - 1
                nSum = nSum Xor Str(i)
            Next i
            Str(Str.Length - 1) = nSum
            showMessage(Str)
            CATAsyncWrite(Str, Str.Length)
            m_iCount = m_iCount + 1
            Return 0

        Catch ex As Exception
            ' Any failure while building or writing the telegram is reported as -1, and the
            ' counter is not advanced.
            Return -1
        Finally
            CATAsyncClose()
            If frmtmp IsNot Nothing Then frmtmp.Dispose()
        End Try

    End Function

    Private Sub showMessage(ByVal msg() As Byte)

        Dim str As String = ""

        For Each b As Byte In msg
            str += String.Format("{0}", Convert.ToChar(b))
        Next

    End Sub

End Class
