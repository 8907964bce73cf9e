' Holds one set of drug-amount values (ChupSu, Weight, DAYTU, TxCount, PakSu) and moves them
' between callers, the GenDrugAmountForm dialog and the shared GenDrugAmountDAO. The lookups fill
' the properties from a table row, and AppendGenDrugAmount reads them back to insert a new row
' after a duplicate check. FullConnectionFactory must be set before any data method runs, because
' the DAO reads that factory when it is first created. Each public function reports its outcome as
' a Boolean and turns exceptions into False.
Imports BELNOZO.UserControlLibrary.LibraryModule

Public Class GenDrugAmountCommand

    ''' <summary>
    ''' Write-only: the factory is stored in the module-level G_OKChartCF rather than an instance
    ''' field, so it affects every DAO created afterwards; the DAO singleton reads it only once, in
    ''' its constructor.
    ''' </summary>
    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    Public Property KeySign() As String
        Get
            Return _KeySign
        End Get
        Set(ByVal value As String)
            _KeySign = value
        End Set
    End Property
    Private _KeySign As String

    Public Property ChupSu() As Single
        Get
            Return _ChupSu
        End Get
        Set(ByVal value As Single)
            _ChupSu = value
        End Set
    End Property
    Private _ChupSu As Single

    Public Property Weight() As Integer
        Get
            Return _Weight
        End Get
        Set(ByVal value As Integer)
            _Weight = value
        End Set
    End Property
    Private _Weight As Integer

    Public Property DAYTU() As Single
        Get
            Return _DAYTU
        End Get
        Set(ByVal value As Single)
            _DAYTU = value
        End Set
    End Property
    Private _DAYTU As Single

    Public Property TxCount() As Integer
        Get
            Return _TxCount
        End Get
        Set(ByVal value As Integer)
            _TxCount = value
        End Set
    End Property
    Private _TxCount As Integer

    Public Property PakSu() As Single
        Get
            Return _PakSu
        End Get
        Set(ByVal value As Single)
            _PakSu = value
        End Set
    End Property
    Private _PakSu As Single

    'POPUP창으로 열린 단축코드관리 !!!!!      
    Public Function SelectGenDrugAmount(Optional ByVal Prm_LeftPos As Integer = -1, Optional ByVal Prm_TopPos As Integer = -1) As Boolean

        Try
            ' Passing Me gives the form this command instance; SELECTMODE picks the dialog
            ' variant.
            Using f As GenDrugAmountForm = New GenDrugAmountForm(Me, GenDrugAmountForm.ENUM_FORMTYPE.SELECTMODE)
                ' -1 for the left position means use centre-screen placement, and the top value is
                ' then ignored; an explicit position needs both values.
                If Prm_LeftPos = -1 Then
                    f.StartPosition = FormStartPosition.CenterScreen
                Else
                    f.Location = New System.Drawing.Point(Prm_LeftPos, Prm_TopPos)
                End If

                ' Only DialogResult.Yes counts as a selection; any other result, including OK or
                ' Cancel, returns False.
                If (f.ShowDialog() = System.Windows.Forms.DialogResult.Yes) Then
                    Return True
                Else
                    Return False
                End If
            End Using

        Catch ex As Exception

            ' Any exception, including one from building the form, reaches the caller only as
            ' False, with no message.
            Return False

        End Try
    End Function

#Region "# 단축코드로 수가 정보 가져오기 "

    Public Function GetKeySignGenDrugAmount(ByVal Prm_KeySign As String) As Boolean
        Try
            ' Rejects keys whose first character is a digit: longer keys test only their first
            ' character, and a one-character key is tested whole. For example "3A" is rejected and
            ' "A3" passes; a Nothing key throws and ends in the catch as False.
            If Prm_KeySign.Length > 1 Then
                If Not IsNumeric(Prm_KeySign.Substring(0, 1)) Then
                Else
                    OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("앞글자가 숫자 형식인 '단축코드'는 사용할 수 없습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.NOTIVELEVEL_0)
                    Return False
                End If
            Else
                If IsNumeric(Prm_KeySign) Then
                    OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("앞글자가 숫자 형식인 '단축코드'는 사용할 수 없습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.NOTIVELEVEL_0)
                    Return False
                End If
            End If

            ' The first call creates the shared DAO, which takes its connection from G_OKChartCF.
            Dim dao As GenDrugAmountDAO = GenDrugAmountDAO.GetInstance
            Dim VO As New GenDrugAmountVO With {.KeySign = Prm_KeySign}

            ' Counting first makes an unknown key show a message instead of failing on Rows(0) of
            ' an empty table; since KeySign is set on the VO, the count filters by key only.
            If dao.CheckDrugamountDSCount(VO) > 0 Then

                Dim dr As DataRow = dao.GetKeySignGenDrugamountDS(Prm_KeySign).Tables(0).Rows(0)

                ' Values are converted implicitly from the column types; a DBNull column throws,
                ' returning False with the earlier properties already overwritten.
                ChupSu = dr.Item("ChupSu")
                Weight = dr.Item("Weight")
                DAYTU = dr.Item("DAYTU")
                TxCount = dr.Item("TxCount")
                PakSu = dr.Item("PakSu")

                Return True

            Else
                OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("등록되지 않은 '단축코드'입니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.NOTIVELEVEL_0)
                Return False
            End If


        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "# 첫번째 수가 정보 가져 오기 "

    ''' <summary>
    ''' Passing "Firsttop1" makes the DAO drop its key filter, so this loads the first row by
    ''' disporder; with no rows, Rows(0) throws and the method returns False without a message.
    ''' </summary>
    Public Function GetFirstGenDrugAmount() As Boolean

        Try


            Dim dao As GenDrugAmountDAO = GenDrugAmountDAO.GetInstance
            Dim dr As DataRow = dao.GetKeySignGenDrugamountDS("Firsttop1").Tables(0).Rows(0)

            ChupSu = dr.Item("ChupSu")
            Weight = dr.Item("Weight")
            DAYTU = dr.Item("DAYTU")
            TxCount = dr.Item("TxCount")
            PakSu = dr.Item("PakSu")

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "# 수가추가 "
    ''' <summary>
    ''' Inserts the current five property values as a new row. KeySign stays unset on the VO, so the
    ''' DAO's count matches on those five values instead of a key, and the new row gets no KeySign
    ''' here.
    ''' </summary>
    Public Function AppendGenDrugAmount() As Boolean

        Try

            Dim dao As GenDrugAmountDAO = GenDrugAmountDAO.GetInstance

            Dim InsertVO As New GenDrugAmountVO With {.ChupSu = ChupSu, .Weight = Weight, .DAYTU = DAYTU, _
                                                  .TxCount = TxCount, .PakSu = PakSu}

            If dao.CheckDrugamountDSCount(InsertVO) > 0 Then
                ' An existing row with identical values blocks the insert.
                OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("동일한 내용이 존재합니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.NOTIVELEVEL_0)
                Return False
            Else

                If dao.InsertGenDrugAmountVO(InsertVO) Then
                    OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("등록이 완료되었습니다.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.NOTIVELEVEL_0)
                    Return True
                Else
                    ' A failed save returns False with no message from this method.
                    Return False
                End If


            End If

        Catch ex As Exception
            ' Unlike the lookups, failures here show the full exception text at notice level 1.
            OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.NOTIVELEVEL_1)
            Return False
        End Try

    End Function

#End Region

#Region "# 수가정보 관리 화면 출력 "

    ''' <summary>
    ''' The DialogResult is ignored, so True means only that the manager dialog opened and closed
    ''' without an exception.
    ''' </summary>
    Public Function ShowGenDrugAmountManager() As Boolean

        Try

            Using dform As New GenDrugAmountForm(Me, GenDrugAmountForm.ENUM_FORMTYPE.MANAGERMODE)
                dform.StartPosition = FormStartPosition.CenterScreen
                dform.ShowDialog()
            End Using

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

End Class
