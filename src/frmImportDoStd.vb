Public Class frmImportDoStd

End Class
