Partial Public Class frmContentsEditorDetail
    Inherits System.Windows.Forms.Form

End Class
