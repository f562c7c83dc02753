' Stand-in for DevExpress.XtraEditors.XtraForm: a plain WinForms form.
Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form
    End Class

End Namespace
