Option Explicit On

Namespace Extensions

    ''' <summary>
    ''' The program's extension methods; frmMain imports this namespace. None are used at present.
    ''' </summary>
    Module modExtensions
    End Module

End Namespace
