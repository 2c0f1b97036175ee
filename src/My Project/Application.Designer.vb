Namespace My

    'Starts the program with the default instance of Form1, which formChipEdit and formCharaEdit
    'read as Form1; the program ends when it closes.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MapMaker02.Form1
        End Sub
    End Class
End Namespace
