''' <summary>
''' Shown when the trial has ended or the licence check fails. Label6 (hidden) holds the purchase
''' page that INICIO's purchase button writes to GH.html and opens.
''' </summary>
Public Class AVTW

End Class
