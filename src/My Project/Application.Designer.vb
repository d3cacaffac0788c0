Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.P805ControlV1._2.P805ModeSel
        End Sub

    End Class

End Namespace
