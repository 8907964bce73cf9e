Imports OBROTRA.AdapterManager

Namespace DBUpdateHelper
    ''' <summary>EndEditBindingContext의 결과. 성공을 뜻하는 이름이 여럿이다 (모두 같은 값).</summary>
    Public Enum BindingEndEditResult
        Success = 0
        Seccess = 0
        EndEditSuccessful = 0
        HasChanges = 0
        Failed = 1
    End Enum

    ''' <summary>
    ''' 화면에서 고친 DataSet을 데이터베이스에 저장한다: 바인딩의 편집을 끝내고, 어댑터 매니저로 추가,
    ''' 수정, 삭제된 행을 쓴 뒤 AcceptChanges.
    ''' </summary>
    Public Class DBUpdateHelper
        ''' <summary>편집을 끝낼 바인딩 (폼의 BindingContext(테이블))</summary>
        Public Property BindingManagerBase As BindingManagerBase

        ''' <summary>진행 중인 편집을 DataTable에 넣는다. 넣지 못하면 (값 오류 등) Failed.</summary>
        Public Function EndEditBindingContext(ByVal actionDescription As String) As BindingEndEditResult
            Try
                ' .NET's EndCurrentEdit first writes every bound control's value into the row; Mono's doesn't.
                If BindingManagerBase IsNot Nothing Then BindingManagerBase.Bindings.Cast(Of Binding)().ToList().ForEach(Sub(b) b.WriteValue())
                If BindingManagerBase IsNot Nothing Then BindingManagerBase.EndCurrentEdit()
                Return BindingEndEditResult.Success
            Catch ex As Exception
                Return BindingEndEditResult.Failed
            End Try
        End Function

        ''' <summary>ds.Tables(tableName)을 읽을 때의 값과 비교하며 쓴다. 실패하면 False (바뀐 행은 그대로 남는다).</summary>
        Public Function SaveDS2DB(ByVal ds As DataSet, ByRef am As SQLUpdatableAdapterManager, ByVal tableName As String, ByRef rowsAffected As Integer) As Boolean
            Try
                rowsAffected = am.Update(ds.Tables(tableName), False, Nothing)
                ds.Tables(tableName).AcceptChanges()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>어댑터 매니저의 테이블 (그 이름이 없으면 첫 테이블)을 키로만 찾아 덮어쓴다 (나중에 쓴 사람이 이긴다). 실패하면 예외.</summary>
        Public Function SaveDS2DBConcurrencyOverwrite(ByVal ds As DataSet, ByRef am As SQLUpdatableAdapterManager, ByVal actionDescription As String, ByRef rowsAffected As Integer, ByVal tran As SqlTransaction) As Boolean
            Dim table As DataTable = If(ds.Tables.Contains(If(am.TableName, "")), ds.Tables(am.TableName), ds.Tables(0))
            rowsAffected = am.Update(table, True, tran)
            table.AcceptChanges()
            Return True
        End Function
    End Class
End Namespace
