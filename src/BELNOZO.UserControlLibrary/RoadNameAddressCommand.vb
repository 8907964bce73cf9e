' Resolves a search text to a single zip code and address, falling back to the ZipCodeForm dialog
' when the text is empty or the lookup does not give exactly one row. SearchAddress asks the juso
' open API first. If that reports an error code other than "0", it uses the bridge's zip-code
' DataSet instead. The results stay in ZipCode, Address and AddressType for the caller to read
' afterwards.
Imports System.Windows.Forms

Public Class RoadNameAddressCommand
    Dim m_SearchType As Integer = 0

    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            ' Every instance shares this module-wide value, and so does ShortCutZipCodeDAO, whose
            ' constructor opens MasterDB from it, so it must be assigned before any DAO is built.
            G_OKChartCF = value
        End Set
    End Property

    ''' <summary>
    ''' 우편번호
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ZipCode() As String

    ''' <summary>
    ''' 주소
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Address() As String

    Enum ENUM_TYPE
        REGIONADRESS
        ROADADDRESS
    End Enum
    ''' <summary>
    ''' 지번 or 도로명여부
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AddressType() As ENUM_TYPE

    Public Function SearchAddress(ByVal Prm_Search As String) As Boolean
        Dim oWs As WebServiceClientLibrary.ZipCodeServiceBridge = Nothing
        Try

            oWs = New WebServiceClientLibrary.ZipCodeServiceBridge
            Dim m_juso_ds As DataSet
            Dim sHangJungDong As String = ""

            Dim mItem() As String
            Dim mBoolean As Boolean = True


            If Prm_Search = "" Then
                mBoolean = ZipCodeFormShow(Prm_Search)
                Return mBoolean
            End If


            '행정동없는것 다시 한꺼번호 변환.. 향후 변할가능성 있음. 단 keyword는 지번으로 주어줘야함..
            sHangJungDong = My.Settings.cboItem
            Dim nodata As WebServiceClientLibrary.ZIpCodeVO

            ' The stored filter has "모두" removed before this call, while the fallback below passes
            ' the setting as stored.
            nodata = oWs.SearchJusoOpenAPI(1, Prm_Search, sHangJungDong.Replace("모두", ""))

            If nodata.errorCode = "0" Then
                m_juso_ds = nodata.juso
            Else
                ' Only the part before the first hyphen is sent, so "123-45" queries "123".
                mItem = Prm_Search.Split("-")
                m_juso_ds = oWs.GetZipCodeDS(m_SearchType, mItem(0), sHangJungDong)
            End If


            ' Zero rows and several rows both go to the dialog. Only a single match is accepted
            ' without asking, and it is typed as a road address.
            If m_juso_ds.Tables(0).Rows.Count = 1 Then
                ZipCode = m_juso_ds.Tables(0).Rows(0).Item("우편번호").ToString()
                Address = m_juso_ds.Tables(0).Rows(0).Item("도로명주소").ToString()
                AddressType = ENUM_TYPE.ROADADDRESS
            Else
                mBoolean = ZipCodeFormShow(Prm_Search)
                Return mBoolean
            End If

            Return mBoolean

        Catch ex As Exception
            OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), MsgBoxStyle.Exclamation, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.EXCEPTION)
            Return False
        Finally
            If oWs IsNot Nothing Then oWs.Dispose()
        End Try

    End Function

    Private Function ZipCodeFormShow(ByVal Prm_Search As String) As Boolean
        Using frm As New ZipCodeForm
            Dim mBoolean As Boolean = True
            With frm
                .SetSearchText(Prm_Search)

                ' Only Cancel gives False, yet the form's values are copied below in either case.
                If .ShowDialog() = DialogResult.Cancel Then mBoolean = False

                ZipCode = .ZipCode
                Address = .Address
                AddressType = .AddressType
            End With

            Return mBoolean
        End Using

    End Function
End Class
