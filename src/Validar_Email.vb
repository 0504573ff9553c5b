Imports System.Text.RegularExpressions

Module Validar_Email
    ''' <summary>
    ''' True for a well-formed address, name@domain.tld, with no spaces, commas or second @.
    ''' </summary>
    Public Function EmailAddressCheck(email As String) As Boolean
        Return Regex.IsMatch(email, "^[^@\s,]+@[^@\s,]+\.[^@\s,.]+$")
    End Function
End Module
