' Runs when the form loads: it prepares the form, starts a background load, and shows a modal
' loading dialog before a final step.
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports Npgsql
Imports Aspose.Cells

Partial Public Class frmELDALOR2
    Inherits System.Windows.Forms.Form


    Private Sub frmELDALOR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.AutoScroll = True

        getImgMinima()
        getFaps1()

        ' funcao is set before inicializaFormulario and before the worker starts, so both see this
        ' value.
        funcao = "CARREGA"

        inicializaFormulario()

        bgWorker = New BackgroundWorker()

        ' Both handlers are attached before RunWorkerAsync, so the work and completion callbacks
        ' are in place when the worker starts.
        AddHandler bgWorker.DoWork, AddressOf WorkerCarregaDoWork
        AddHandler bgWorker.RunWorkerCompleted, AddressOf WorkerCarregaCompleted

        bgWorker.RunWorkerAsync()

        frmLoading.Dispose()
        ' ShowDialog blocks this handler until the dialog closes, so carregaImagensCores runs only
        ' afterwards.
        frmLoading.ShowDialog()

        carregaImagensCores()

    End Sub

End Class
