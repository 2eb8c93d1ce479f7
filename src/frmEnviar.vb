Public Class frmEnviar

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The wait window with its label showing texto.</summary>
    Public Sub New(texto As String)
        Me.New()
        Label1.Text = texto
    End Sub

    '-----------------------------------------------------------------------------------------------------
    Public Sub Espera_Retardo()
        tmrRetardo.Enabled = True 'Para el bucle de Button_Click (el del envío)
        tmrEspera.Enabled = True
    End Sub

    '------------------------------------------------------------------------------------------------
    Public Sub Cerrar()
        tmrEspera.Enabled = True
        Me.Close()
    End Sub

    Private Sub tmrRetardo_Tick(sender As Object, e As EventArgs) Handles tmrRetardo.Tick
        ' One-shot: disabled on its first tick, so Close runs only once.
        tmrRetardo.Enabled = False  'Deja de dar vueltas en archivo de Enviar_Click e inicia la transmisión
        tmrEspera.Enabled = True

        Me.Close()
    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        'LLevamos la barra de progreso
        If ProgressBar1.Value = ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
        End If

        ' Reset at Maximum first: setting Value above it throws.
        ProgressBar1.Value = ProgressBar1.Value + 1 'Para iniciar el ciclo
    End Sub
End Class
