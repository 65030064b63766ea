Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.NorreLio.frmMDI
        End Sub

    End Class

End Namespace
