''' <summary>
''' Wait box shown modally by frmELDALOR2 while its worker loads or sends the images; the form
''' writes Label1 and closes it when the worker ends. It has no close box of its own.
''' </summary>
Public Class frmLoading

End Class
