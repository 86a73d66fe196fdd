' Stand-in for ComponentOne namespaces that are not available here. The program only imports
' them; each holds a placeholder type so that the namespace exists.

Namespace C1.C1Excel
    Friend Class Placeholder
    End Class
End Namespace

Namespace C1.Util.Win
    Friend Class Placeholder
    End Class
End Namespace

Namespace C1.Win
    Friend Class Placeholder
    End Class
End Namespace

Namespace C1.Win.FlexGrid.Imports
    Friend Class Placeholder
    End Class
End Namespace

Namespace C1.Win.FlexGrid.Resizing
    Friend Class Placeholder
    End Class
End Namespace
