Partial Class ListViewCustom
    Inherits ListView

End Class
