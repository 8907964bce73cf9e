' Dialog that sets one VIP value on a list of customers chosen by the caller. The caller sets
' FullConnectionFactory and passes the customer keys through SetVIPChangeInfoCustomPK before
' showing the form. On load the combo box is filled with existing VIP values, and the change
' button confirms, updates through the shared VIPChangeDAO, and closes with DialogResult.OK on
' success.
Imports System.Data
Imports OBROTRA.Tool
Imports OBROTRA.DBConnection
Imports OBROTRA.OKChart.Tool

Public Class VIPChangeForm

    Private m_ArrList As ArrayList
    ''' <summary>
    ''' Writes the global factory that VIPChangeDAO reads when its shared instance is first created,
    ''' so later values do not reach an existing instance.
    ''' </summary>
    Public WriteOnly Property FullConnectionFactory() As DBConnectionFactory
        Set(ByVal Value As DBConnectionFactory)
            G_OKChartCF = Value
        End Set
    End Property

    Private _ResultMsgBoxVisible As Boolean
    ''' <summary>
    ''' When True, a completion message is shown after a successful update.
    ''' </summary>
    Property ResultMsgBoxVisible() As Boolean
        Get
            Return _ResultMsgBoxVisible
        End Get
        Set(ByVal value As Boolean)
            _ResultMsgBoxVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Lets Enter move focus from the combo box to the button and activate the button.
    ''' </summary>
    Friend Sub EnterFocusMove()
        '##포커스 이동
        AddHandler cbo바꿀내용.KeyDown, AddressOf KeyBoardHandler.CtrlKeyDownReturn2Tab

        AddHandler btn변경.PreviewKeyDown, AddressOf KeyBoardHandler.PreviewKeyDownButtonEnterInput
        AddHandler btn변경.KeyDown, AddressOf KeyBoardHandler.CtrlKeyDownReturn2Tab
    End Sub

    Public Sub SetVIPChangeInfoCustomPK(ByVal Prm_ArrList As ArrayList)
        Try
            m_ArrList = Prm_ArrList

        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "OKCHART")
        End Try
    End Sub

    Public Function GetVIPValue() As String
        Return cbo바꿀내용.Text
    End Function

    Private Sub VIPChangeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only the first item is checked; a missing list or an empty first key closes the form
            ' right away.
            If m_ArrList Is Nothing OrElse m_ArrList.Count = 0 OrElse m_ArrList.Item(0) Is Nothing OrElse m_ArrList.Item(0).ToString.Length = 0 Then
                OKChartMsgBox("변경할 환자가 없습니다.", MsgBoxStyle.Information, "OKCHART")
                Me.Close()
            Else
                EnterFocusMove()
                Dim dt As DataTable = VIPChangeDAO.GetInstance().SettingComboBox

                For Each Row In dt.Rows
                    Me.cbo바꿀내용.Items.Add(Row(0).ToString)
                Next

            End If
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "OKCHART")
        End Try

    End Sub

    Private Sub btn변경_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn변경.Click
        Try
            ' DefaultButton2 makes No the default answer.
            If OKChartMsgBox("VIP내용을 변경하시겠습니까?", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "OKCHART") = MsgBoxResult.Yes Then

                Dim vRet As Boolean = VIPChangeDAO.GetInstance().UpDateInfo(m_ArrList, cbo바꿀내용.Text)

                ' On failure the form stays open, since the DAO has already shown the error.
                If vRet = True Then
                    If ResultMsgBoxVisible Then
                        OKChartMsgBox("변경을 완료했습니다.", MsgBoxStyle.Information, "OKCHART")
                    End If

                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "OKCHART")
        End Try

    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult, so the caller does not receive OK.
    ''' </summary>
    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        Me.Close()
    End Sub

End Class
