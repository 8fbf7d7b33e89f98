''' <summary>
''' The program's calls to the maker's web service that are not about the licence. The SOAP client
''' is the settings library's (its address is that library's service setting, pointed at this
''' machine), so there is one client and one address for the whole service.
''' </summary>
Friend Class clMelleMex

    ''' <summary>
    ''' The registered accountants list for frmAccountantFind: first table, eleven columns. A
    ''' transport or service fault is thrown to the caller, which shows it and closes.
    ''' </summary>
    Friend Function uGetAccountants() As DataSet
        Using objService As New MelleMex.CalneroWebWPF
            Return objService.FindAccountants()
        End Using
    End Function

End Class
