''' <summary>
''' The SMT CAT terminal counterpart of CATControl. Its protocol is not in the tree; until the device
''' work (issue 20) gives it one, no terminal is reached and the send reports failure.
''' </summary>
Friend Class SMTCatControl
    ''' <summary>Returns 0 on success and -1 on failure, as CATControl.SendCATAmt does.</summary>
    Friend Function SendSMTCATAmt(ByVal Prm_면세금액 As Integer, ByVal Prm_과세금액 As Integer) As Integer
        Return -1
    End Function
End Class
