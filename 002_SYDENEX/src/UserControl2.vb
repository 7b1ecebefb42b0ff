Partial Class UserControl2

End Class
