''' <summary>
''' The SMT CAT terminal. It takes the amounts in the same CAT telegram as the KSNET terminal, on
''' the terminal port of the user settings, so the sending is CATControl's.
''' </summary>
Friend Class SMTCatControl
    ''' <summary>Returns 0 on success and -1 on failure, as CATControl.SendCATAmt does.</summary>
    Friend Function SendSMTCATAmt(ByVal Prm_면세금액 As Integer, ByVal Prm_과세금액 As Integer) As Integer
        Return New CATControl().SendCATAmt(Prm_면세금액, Prm_과세금액)
    End Function
End Class
